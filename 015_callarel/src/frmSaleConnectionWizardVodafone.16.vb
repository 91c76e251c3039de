' Turns the choices made in this Vodafone connection wizard into rows in the form's in-memory
' tables: connection components for the device, tariff, SIM, tariff options and services, an
' insurance row for the device, proof-to-connection links, the connection's proof review status
' and credit-check records. Every row is keyed by the shared iConnectionID.
' SetConnectionComponentData empties iProductIDs and iTrackableItemIDs, and each
' AddConnectionCommponentRow call then appends one ID to one of those arrays. When an existing
' connection is edited, its old components and insurance rows are removed first, which also
' releases stock status and lowers sale order quantities. ChangehandsetType sends the chosen
' tariff and device to the integration web service and cancels the network sale if that call
' fails. Option Compare Text makes the file's string comparisons, such as the result checks in
' ChangehandsetType, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSaleConnectionWizardVodafone
    Inherits callarel.frmBase


#Region "Variables"
#End Region


#Region "Methods"

    ''' <summary>
    ''' Rebuilds all connection component rows for iConnectionID from the current form controls.
    ''' Each selected control adds one row. A Product in the device, tariff or SIM Tag adds one row,
    ''' and each checked tariff option or service adds one row. Errors are shown in a message box
    ''' and are not raised to the caller, so rows added before the failure stay in the tables.
    ''' </summary>
    Private Function SetConnectionComponentData() As Boolean
        Try

            'initialise the arrays
            ReDim iProductIDs(-1)
            ' An array dimensioned to -1 is empty and has an upper bound of -1, so the first ReDim
            ' Preserve in AddConnectionCommponentRow gives bound 0 and stores the first ID at
            ' index 0.
            ReDim iTrackableItemIDs(-1)

            Dim dRow1 As DataRow
            Dim dr1() As DataRow
            Dim udtProduct As Product
            Dim udrSaleOrderDetail() As DataRow
            Dim udrSaleOrderItem() As DataRow

            ' Deleting connectioncomponent row (this condition won't execute for the moment but in future this should be 
            ' implemented in order to delete Tariff item on edit) If we press "Next" button
            If bIsEditConnection = True Then
                ' The filter is built by joining strings, so it relies on iConnectionID being
                ' numeric. Select returns a snapshot array, which is why rows can be deleted
                ' inside the loop.
                dr1 = dtConnectionComponent.Select("ConnectionID=" & iConnectionID)
                For p As Integer = 0 To dr1.Length - 1
                    Dim dr = dr1(p)
                    ' Only a sale order detail flagged bIsConnectable can be matched, so
                    ' quantities of other details are never changed here.
                    udrSaleOrderDetail = dtSaleOrderDetail.Select("SaleorderDetailID=" & dr("SaleorderDetailID") & " and bIsConnectable=True")

                    If Not IsDBNull(dr("TrackableItemID")) Then 'when trackableitemID available 
                        udrSaleOrderItem = dtSaleOrderItem.Select("TrackableItemID=" & dr("TrackableItemID"))
                        ' Releasing a stock item sets its ItemStatusID to 1 through
                        ' UpdateInventory. The sale order item row is then removed. Index 0
                        ' expects such a row to exist, and an exception otherwise goes to the
                        ' Catch below.
                        UpdateInventory(udrSaleOrderItem(0)("ProductID"), dr("TrackableItemID"), 1)
                        udrSaleOrderItem(0).Delete()
                    End If

                    'FOR PRODUCT WHERE NO TRACKBLE ITEMS AVAILABLE
                    If udrSaleOrderDetail.Length > 0 Then
                        ' Each removed component takes one unit off the detail. For example, a
                        ' Quantity of 2 becomes 1 and the row is kept, while 1 becomes 0 and the
                        ' row is deleted.
                        udrSaleOrderDetail(0)("Quantity") = udrSaleOrderDetail(0)("Quantity") - 1
                        If udrSaleOrderDetail(0)("Quantity") < 1 Then
                            udrSaleOrderDetail(0).Delete()
                        End If
                    End If
                    ' Delete on a row added in this session removes it outright, and on a loaded
                    ' row marks it Deleted so the removal can be saved.
                    dr.Delete()
                Next

                ' The insurance rows of the old connection go too. The default Select skips
                ' Deleted rows, so SetConnectionInsuranceData below builds a fresh row.
                Dim drInsurance() As DataRow = dtInsurance.Select("ConnectionID=" & iConnectionID)
                For p As Integer = 0 To drInsurance.Length - 1
                    Dim dr = drInsurance(p)
                    dr.Delete()
                Next
            End If

            If Not txtSelectedDevice.Tag Is Nothing Then
                ' The Tag holds the Product picked for the device, and an empty Tag means no
                ' device and no insurance.
                udtProduct = CType(txtSelectedDevice.Tag, Product)

                If mbDealItem = True Then
                    ' The deal flag is set on the Product before AddConnectionCommponentRow copies
                    ' pDealItemID into the row.
                    udtProduct.pDealItemID = 1
                End If
                ' The device row is built and added before the insurance step because that step
                ' needs this row's ConnectionComponentID to link the insurance to it.
                dRow1 = AddConnectionCommponentRow(udtProduct)

                dtConnectionComponent.Rows.Add(dRow1)

                'Add device Connection Commponent insurance
                SetConnectionInsuranceData(dRow1("ConnectionComponentID"))
            End If

            If Not cmbTariffSearch.Tag Is Nothing Then
                udtProduct = CType(cmbTariffSearch.Tag, Product)
                If mbDealItem = True Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            End If

            If Not txtSelectedSIM.Tag Is Nothing Then
                udtProduct = CType(txtSelectedSIM.Tag, Product)
                If mbDealItem = True Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            End If

            ' CheckedIndices lists the ticked entries in list order, and each entry's ItemData
            ' carries the Product.
            For Each index As Integer In chkTariffOptions.CheckedIndices
                udtProduct = CType(CType(chkTariffOptions.Items(index), cListItems).ItemData, Product)

                If mbDealItem = True Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next

            'Get services which are chosen by the end user
            For Each index As Integer In chkServices.CheckedIndices

                udtProduct = CType(CType(chkServices.Items(index), cListItems).ItemData, Product)
                If mbDealItem = True Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next

        Catch ex As Exception
            ' The caption is the fixed application title used by the other message boxes in this
            ' file.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Only the trackable item row changes, and its ItemStatusID gets the given status (3 unless
    ''' the caller passes another). With TrackableItemID left at 0, no row is touched.
    ''' </summary>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ItemStatusID As Integer = 3)
        Try

            Dim dr() As DataRow = dtProduct.Select("ProductID=" & ProductID)
            If dr.Length > 0 Then
            End If

            'set the item status for the stock item
            If TrackableItemID <> 0 Then
                dr = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                If dr.Length > 0 Then
                    dr(0)("ItemStatusID") = ItemStatusID
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For prepay, the result is whatever ChangehandsetType(3) returns. For non-prepay, the code
    ''' falls through with no Return, so the function yields the Boolean default, False.
    ''' </summary>
    Private Function HandsetChangeprocess(ByVal prePay As Boolean) As Boolean
        Try
            If prePay Then
                If ChangehandsetType(3) Then
                    Return True
                Else
                    Return False
                End If

            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies a Product's identifiers, prices, costs, commissions and deal data into a new
    ''' connection component row.
    ''' </summary>
    Private Function AddConnectionCommponentRow(ByVal udtProduct As Product) As DataRow
        Try
            ' The row is built but not added; the caller adds it. Any exception is passed to the
            ' caller.
            Dim drConnectionComponent As DataRow = dtConnectionComponent.NewRow

            drConnectionComponent("ConnectionID") = iConnectionID

            ' adding product to connectionComponent Table
            drConnectionComponent("ProductID") = udtProduct.pProductID
            drConnectionComponent("Quantity") = udtProduct.pQty

            'if the trackable item is available, assign it to the connection
            If udtProduct.pTrackableItemID <> 0 Then
                drConnectionComponent("TrackableItemID") = udtProduct.pTrackableItemID

                ' This grows the array by one slot. With 2 entries the upper bound is 1, so ReDim
                ' gives bound 2 and the new ID goes at Length - 1 = 2.
                ReDim Preserve iTrackableItemIDs(iTrackableItemIDs.GetUpperBound(0) + 1)
                iTrackableItemIDs(iTrackableItemIDs.Length - 1) = udtProduct.pTrackableItemID
            Else
                ReDim Preserve iProductIDs(iProductIDs.GetUpperBound(0) + 1)
                iProductIDs(iProductIDs.Length - 1) = udtProduct.pProductID
            End If

            drConnectionComponent("CommissionProviderID") = udtProduct.pCommissionProviderID
            ' Every component of one pass gets the same activation date, taken from the wizard's
            ' connection date picker.
            drConnectionComponent("ActivatedDate") = dtpConnectionDate.Value
            drConnectionComponent("bActive") = 1

            'add the cost information to dataset (if any)
            drConnectionComponent("Price") = udtProduct.pPrice
            drConnectionComponent("Cost") = udtProduct.pCost
            drConnectionComponent("ActualCost") = udtProduct.pActualCost

            'add the commission information to dataset (if any)
            drConnectionComponent("Commission") = udtProduct.pCommission
            ' Joining with "" turns Nothing into an empty string, and Val then gives 0. A value
            ' such as "12.5" becomes 12.5.
            drConnectionComponent("TotalNonSaleStaffCommission") = Val(udtProduct.pNonSaleStaffCommission & "")

            ' add cashback info to datarowcommponent
            drConnectionComponent("CashBack") = udtProduct.pCashBack
            drConnectionComponent("PaymentTermID") = udtProduct.PaymentTermID
            drConnectionComponent("DealItemID") = udtProduct.pDealItemID
            drConnectionComponent("DealerPrice") = udtProduct.pDealerPrice
            drConnectionComponent("TotalCommissionDueForGP") = udtProduct.pCommissionForGP
            drConnectionComponent("TotalNonSaleStaffCommissionForGP") = Val(udtProduct.pNonSaleStaffCommissionForGP & "")
            drConnectionComponent("ProductTypeID") = udtProduct.pProductTypeID

            'add the handset subsidy information to dataset (if any)
            If udtProduct.pHandsetSubsidyCommissionForGP <> 0 Then
                'if the column does not exist in the dataset then add it
                If Not dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") Then
                    ' The column is created on demand as Decimal. Rows already in the table get
                    ' DBNull in it, and so does any later row whose amount is 0.
                    Dim c As New DataColumn("HandsetSubsidyCommissionForGP")
                    c.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(c)
                End If
                ' This is only written when the amount is non-zero, so a zero subsidy leaves the
                ' column DBNull rather than 0.
                drConnectionComponent("HandsetSubsidyCommissionForGP") = udtProduct.pHandsetSubsidyCommissionForGP
            End If

            'add the FOC amount information to dataset (if any)
            If udtProduct.pFOCAmountForSale <> 0 Then
                'if the column does not exist in the dataset then add it
                If Not dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                    ' The FOC amount column follows the same on-demand pattern as the subsidy
                    ' column.
                    Dim c As New DataColumn("FOCAmountForSale")
                    c.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(c)
                End If
                drConnectionComponent("FOCAmountForSale") = udtProduct.pFOCAmountForSale
            End If

            'add the upgrade premium information to dataset (if any)
            If udtProduct.pUpgradePremiumForSale <> 0 Then
                'if the column does not exist in the dataset then add it
                If Not dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                    ' The upgrade premium column follows the same on-demand pattern, with a zero
                    ' premium also left as DBNull.
                    Dim c As New DataColumn("UpgradePremiumForSale")
                    c.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(c)
                End If
                drConnectionComponent("UpgradePremiumForSale") = udtProduct.pUpgradePremiumForSale
            End If

            Return drConnectionComponent
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes the insurance details held in oInsurance against one connection component. It reuses
    ''' that component's existing current row if one exists and otherwise creates one. With no
    ''' oInsurance it exits at once and returns the Boolean default.
    ''' </summary>
    Private Function SetConnectionInsuranceData(ByVal iConnectionComponentID As Integer) As Boolean
        Dim dr As DataRow
        Try
            If oInsurance Is Nothing Then Exit Function

            ' At most one insurance row per component is expected, since only the first match is
            ' updated.
            Dim dr1() As DataRow = dtInsurance.Select("ConnectionComponentID=" & iConnectionComponentID)

            If dr1.Length = 0 Then
                dr = dtInsurance.NewRow
            Else
                dr = dr1(0)
            End If

            Dim oIC As cWCS
            ' If oInsurance is not a cWCS, the cast throws and the exception is rethrown to
            ' SetConnectionComponentData.
            oIC = CType(oInsurance, cWCS)
            With oIC
                ' Policy holder fields use the p prefix, and the end user's fields use the u
                ' prefix.
                dr("pTitle") = .Title
                dr("pInitials") = .Initials
                dr("pFirstName") = .FirstName
                dr("pSurname") = .Surname
                dr("pAddressLine1") = .Street
                dr("pAddressLine2") = .AddressLine2
                dr("pAddressLine3") = .County
                dr("pAddressLine4") = .Country
                dr("pPostcode") = .Postcode

                dr("uTitle") = .UserTitle
                dr("uInitials") = .UserInitials
                dr("uFirstName") = .UserFirstName
                dr("uSurname") = .UserSurname
                dr("uAddressLine1") = .UserStreet
                dr("uAddressLine2") = .UserAddressLine2
                dr("uAddressLine3") = .UserCounty
                dr("uAddressLine4") = .UserCountry
                dr("uPostcode") = .UserPostcode

                dr("AccountName") = .AccountName
                dr("AccountNumber") = .AccountNumber
                dr("SortCode") = .SortCode
                dr("PolicyPurchaseDate") = .PolicyPurchaseDate
                dr("InsuranceStartDate") = .InsuranceStartDate
                dr("ProductIDCode") = .ProductIDCode
                ' The handset details come from the device Product in txtSelectedDevice.Tag, which
                ' SetConnectionComponentData has already checked is set.
                dr("Make") = CType(txtSelectedDevice.Tag, Product).pMake
                dr("Model") = CType(txtSelectedDevice.Tag, Product).pModel
                dr("HandsetName") = CType(txtSelectedDevice.Tag, Product).pName
                dr("MobileNumber") = txtPhoneNo.Text.Trim
                ' The IMEI comes from the form's strIMEI field rather than from the insurance
                ' object.
                dr("IMEI") = strIMEI.ToString
                dr("StoreName") = .StoreName
                dr("StoreCode") = .StoreCode
                dr("Salesman") = .Salesman
                dr("ProcessDate") = .ProcessDate
                dr("Note") = .Note
                dr("EBusinessProcessID") = .EBusinessProcessID
                dr("InsuranceStatusID") = .InsuranceStatusID
                dr("ConnectionID") = iConnectionID
                dr("ConnectionComponentID") = iConnectionComponentID

                'bank details
                dr("BankName") = .BankName
                dr("Branch") = .Branch
                dr("PostCode") = .BankPostCode
                dr("AddressLine1") = .BankAddress1
                dr("AddressLine2") = .BankAddress2
                dr("AddressLine3") = .BankAddress3
                dr("AddressLine4") = .BankAddress4
                dr("City") = .BankCity
                dr("County") = .BankCounty

                dr("Premium") = .Premium
            End With

            If dr1.Length = 0 Then
                ' Rows.Add is the last step, so an exception while filling the row, such as
                ' strIMEI being Nothing, leaves no new row in the table; the exception itself is
                ' passed to the caller.
                dtInsurance.Rows.Add(dr)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Asks the integration web service to change the handset type on the existing network sale. It
    ''' first looks up the handset ID code for the chosen tariff and device. An empty result string
    ''' means success.
    ''' </summary>
    Private Function ChangehandsetType(ByVal intNetworkID As Integer) As Boolean
        Try
            Dim wsCs As New wsi.wsIntegration
            ' The endpoint comes from the main server path, upper-cased with WSMAIN replaced. For
            ' example, "SERVER/WSMAIN/SVC" becomes "SERVER/wsIntegration/SVC".
            wsCs.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim strResult As String
            Dim udtProduct As Product
            Dim dt As DataSet
            Dim dr As DataRow
            Dim str3ids As String
            Dim strfileName As String
            ' The tariff ProductID is passed as both of the first two arguments and the device
            ' ProductID as the third.
            dt = oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(txtSelectedDevice.Tag, Product).pProductID, Nothing, cSession.DealerCode)
            ' Only the first row of tblHandsetID is used. An empty table throws, and the Catch
            ' below handles it.
            dr = dt.Tables("tblHandsetID").Rows(0)
            str3ids = dr("threeId")
            ' An empty ID code skips the service call, and the function falls through to return
            ' the Boolean default, False.
            If str3ids <> "" Then
                strResult = wsCs.ChangeHandsetType(intNetworkID, mstrNetworkSaleID, str3ids, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
                If strResult = "" Then
                    ' Clearing mboolHandsetChange after success records that no handset change is
                    ' still pending.
                    mboolHandsetChange = False
                    WriteToLog("Change Handset Sucsess,SaleID " & mstrNetworkSaleID)
                    Return True
                Else
                    MsgBox(strResult, MsgBoxStyle.Information, "calritro connect")
                    WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & strResult)
                    ' A rejected change cancels the network sale with the "NOTRQ" code after the
                    ' message and log entry.
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    Return False
                End If

            End If

        Catch ex As Exception
            ' The network sale ID is logged first, then cleared as on the other failed network calls.
            WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & ex.Message)
            mstrNetworkSaleID = ""
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Syncs dtProofConnection with the proof grid. A ticked proof gets a link to this connection,
    ''' and an unticked proof loses its links to this connection and any links not yet assigned to a
    ''' connection.
    ''' </summary>
    Private Function SetConnectionProofData() As Boolean
        Dim dtAttachedImages As DataTable
        Dim drCurrentImage As DataRow
        Dim dr1() As DataRow
        Try
            If dgvProof.DataSource Is Nothing Then
                Exit Function
            End If
            ' The grid is bound to a DataView, so the rows read here are those of its underlying
            ' table.
            dtAttachedImages = CType(dgvProof.DataSource, DataView).Table

            For Each drCurrentImage In dtAttachedImages.Rows
                If CType(drCurrentImage("Select"), Boolean) = True Then
                    ' When a credit-check proof list exists, only proofs listed in it are linked,
                    ' and the IDs are compared as strings. With no list, every ticked proof is
                    ' linked.
                    If Not lstProofIDCreditCheck Is Nothing Then
                        If lstProofIDCreditCheck.Contains(drCurrentImage("ProofID").ToString) = False Then
                            Continue For
                        End If
                    End If

                    ' This also matches links with no ConnectionID, so a proof attached before the
                    ' connection existed is claimed by this connection instead of being
                    ' duplicated.
                    dr1 = dtProofConnection.Select("(ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL) AND ProofID = " & drCurrentImage("ProofID"))
                    If dr1.Length > 0 Then
                        For p As Integer = 0 To dr1.Length - 1
                            Dim dr = dr1(p)
                            If IsDBNull(dr("ConnectionID")) Then
                                dr("ConnectionID") = iConnectionID
                            End If
                        Next
                    Else
                        ' A new link records when it was made and the logged-in employee who made
                        ' it.
                        Dim drConnectionCheck As DataRow = dtProofConnection.NewRow
                        drConnectionCheck("ProofID") = drCurrentImage("ProofID")
                        drConnectionCheck("ConnectionID") = iConnectionID
                        drConnectionCheck("CreatedDate") = Date.Now
                        drConnectionCheck("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        dtProofConnection.Rows.Add(drConnectionCheck)
                    End If
                Else
                    ' The same filter is used for unticked proofs, so both this connection's links
                    ' and unassigned links for that proof are deleted.
                    dr1 = dtProofConnection.Select("(ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL) AND ProofID = " & drCurrentImage("ProofID"))
                    For p As Integer = 0 To dr1.Length - 1
                        Dim dr = dr1(p)
                        dr.Delete()
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Sets ProofReviewStatusID to 3 and clears ProofQualityID when any proof link exists for this
    ''' connection; otherwise, or with no proof table, it sets the status to 1. It reads the links
    ''' SetConnectionProofData writes.
    ''' </summary>
    Private Function SetConnectionDataWithProofReviewStatus() As Boolean
        Try
            ' This takes the first connection row, and a missing row throws into the Catch, which
            ' shows a message box.
            Dim drConnection As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            If Not dtProofConnection Is Nothing Then
                Dim dr() As DataRow = dtProofConnection.Select("ConnectionID =" & iConnectionID)
                If dr.Length > 0 Then
                    drConnection("ProofReviewStatusID") = 3
                    drConnection("ProofQualityID") = DBNull.Value
                Else
                    drConnection("ProofReviewStatusID") = 1
                End If

            Else
                drConnection("ProofReviewStatusID") = 1

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Function

    ''' <summary>
    ''' Decides whether the credit-check table is filled through setCreditCheckTable, the existing
    ''' credit check is removed, or nothing is done. The choice depends on whether the connection is
    ''' new or edited, the credit status combo, automatic registration and the results of earlier
    ''' credit-check or prepay calls.
    ''' </summary>
    Private Sub SetCreditCheckDetails()
        Try
            Dim bIsPrepay As Boolean
            Dim drVodafoneConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            Dim iVodafoneCreditCheck As Integer = 0
            bIsPrepay = CType(drVodafoneConnectionDefinition("bPrePay"), Boolean)
            ' The customer panel is refreshed before any branch so setCreditCheckTable works on
            ' current customer details.
            UcCustomerPanel2.GetCustomerdetails()

            '(cmbCreditStatus.SelectedValue = Not ) because the design of the combobox consist of empty string and NEW status in DB
            If bIsEditConnection = False AndAlso cmbCreditStatus.SelectedValue = 0 And mboolPrePayRegisterSucess = False Then

                If intTariffEbusinessProcessID = 11 Then
                    Call setCreditCheckTable()
                End If
                Exit Sub
            End If
            If bIsEditConnection = True Then

                ' This finds the first current row with a non-zero CreditCheckID. If none has one,
                ' iVodafoneCreditCheck stays 0 and the lookup below searches for CreditCheckID 0.
                Dim drConnection() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                Dim drCon As DataRow
                For i As Integer = 0 To drConnection.Length - 1
                    drCon = drConnection(i)
                    If IsDBNull(drCon("CreditCheckID")) = False AndAlso drCon("CreditCheckID") <> 0 Then
                        iVodafoneCreditCheck = drCon("CreditCheckID")
                        Exit For
                    End If
                Next
                Dim drcheckArray() As DataRow
                Dim drCreditCheck As DataRow
                drcheckArray = dtCreditCheck.Select("CreditCheckID=" & iVodafoneCreditCheck)
                If drcheckArray.Length > 0 Then

                    drCreditCheck = drcheckArray(0)

                    ' An edited connection with no network sale, automatic registration off and no
                    ' status chosen drops its credit check and clears the reference on every
                    ' current row for the connection.
                    If mstrNetworkSaleID = "" And chkRegisterConAuto.Checked = False And cmbCreditStatus.SelectedValue = 0 Then
                        drCreditCheck.Delete()
                        Dim drCons() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                        Dim drCon1 As DataRow
                        For i As Integer = 0 To drCons.Length - 1
                            drCon1 = drCons(i)
                            drCon1("CreditCheckID") = DBNull.Value
                        Next
                        Exit Sub

                    Else
                        'SET CREDITCHECK TALE ITEMS
                        Call setCreditCheckTable()
                    End If

                Else
                    'SET CREDITCHECK TALE ITEMS
                    If mbooIsManualCreditCheck = True Then
                        If cmbCreditStatus.SelectedValue = 0 Then Exit Sub
                        If bIsPrepay = False Then
                            Call setCreditCheckTable()
                        End If
                    Else
                        Call setCreditCheckTable()
                    End If

                End If
            Else

                ' A new connection set to register automatically is skipped unless the credit
                ' check or the prepay registration succeeded.
                If chkRegisterConAuto.Checked = True And mboolCreditCheckSucsess = False And mboolPrePayRegisterSucess = False Then Exit Sub

                'SET CREDITCHECK TALE ITEMS
                Call setCreditCheckTable()
            End If


        Catch ex As Exception
            ' Throw ex rethrows the same exception, but its stack trace now starts here.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Sets mboolHasNetworkSale when any credit check row holds a non-empty NetworkSaleID, and any
    ''' error leaves the flag False.
    ''' </summary>
    Private Sub HasNetworkSale()
        Try
            Dim CheckAr() As DataRow = dtCreditCheck.Select("NetworkSaleID<>''")
            If CheckAr.Length > 0 Then
                mboolHasNetworkSale = True
            Else
                mboolHasNetworkSale = False
            End If
        Catch ex As Exception
            mboolHasNetworkSale = False
        End Try
    End Sub
#End Region


End Class
