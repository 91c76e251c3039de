' Writes a sale connection wizard's selections into in-memory DataTables.
' SetConnectionComponentData first clears an edited connection's existing component and insurance
' rows, returning trackable stock and reducing sale order quantities as it goes. It then adds one
' component row for each chosen phone, tariff, SIM, ticked tariff option, ticked service and
' insurance, using AddConnectionCommponentRow, which also records each ID in the shared
' iTrackableItemIDs or iProductIDs arrays. SetConnectionInsuranceData ties insurance details to
' the phone's component, SetConnectionProofData syncs ticked proofs into dtProofConnection, and
' SetConnectionDataWithProofReviewStatus reads those proof rows, so its result depends on running
' after the proof sync. ChangehandsetType calls an integration web service and is reached through
' HandsetChangeprocess, and Option Compare Text makes the file's string comparisons
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsSale
Imports Calritro.View.Common.Common
Imports Calritro.View.UserControls
Imports Calritro.View.Common.cEnums
Imports Calritro.View.Presenter
Imports System.Web.Services.Protocols
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common.wsCashier
Imports Salestar.PDFGenarator

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region " Global Declarations "

#End Region

    ''' <summary>
    ''' Returns True when every step succeeds; any exception is shown in a message box and the
    ''' function then returns its default False, possibly after part of the rows were already
    ''' changed.
    ''' </summary>
    Public Function SetConnectionComponentData() As Boolean
        Try
            ' Resetting to zero-length arrays lets AddConnectionCommponentRow grow them from upper
            ' bound -1, so the first ID it records lands at index 0.
            ReDim iProductIDs(-1)
            ReDim iTrackableItemIDs(-1)
            ' When editing, this connection's old components are removed before the current
            ' selections are re-added, so saving twice does not duplicate components.
            If bIsEditConnection Then
                Dim drConnectionComponents() As DataRow
                ' DataTable.Select returns only current rows by default, so rows already marked
                ' Deleted by an earlier pass are not returned again.
                drConnectionComponents = dtConnectionComponent.Select("ConnectionID=" & iConnectionID)
                For i As Integer = 0 To drConnectionComponents.Length - 1
                    Dim dr As DataRow = drConnectionComponents(i)
                    Dim dtSODR() As DataRow
                    ' Only a connectable sale order detail row tied to this component is matched,
                    ' and only its first match has its quantity reduced below.
                    dtSODR = dtSaleOrderDetail.Select("SaleorderDetailID=" & dr("SaleorderDetailID") & " and bIsConnectable=True")
                    If Not IsDBNull(dr("TrackableItemID")) Then
                        'Return trackable stock
                        Dim drItem As DataRow()
                        ' The first sale order item holding this trackable item has its stock
                        ' returned through UpdateInventory with status 1, and then that item row
                        ' is deleted.
                        drItem = dtSaleOrderItem.Select("TrackableItemID=" & dr("TrackableItemID"))
                        UpdateInventory(drItem(0).Item("ProductID"), dr("TrackableItemID"), 1)
                        drItem(0).Delete()
                    End If
                    'deduct qty by one
                    If dtSODR.Length > 0 Then
                        ' A quantity of 2 becomes 1 and the row stays; a quantity of 1 becomes 0,
                        ' fails the check below and the row is deleted.
                        dtSODR(0)("Quantity") = dtSODR(0)("Quantity") - 1
                        If dtSODR(0)("Quantity") < 1 Then 'Delete row if it is qty finished
                            dtSODR(0).Delete()
                        End If
                    End If

                    ' Deleting here is fine inside the loop because Select returned a separate
                    ' array, not a live view of the table.
                    dr.Delete()
                Next

                ' The connection's insurance rows are removed too, and SetConnectionInsuranceData
                ' recreates them below if insurance is still set.
                Dim drInsurance() As DataRow = dtInsurance.Select("ConnectionID=" & iConnectionID)

                For i As Integer = 0 To drInsurance.Length - 1
                    Dim dr As DataRow
                    dr = drInsurance(i)
                    dr.Delete()
                Next
            End If

            ' Each search control's Tag holds the chosen Product, and Nothing means nothing was
            ' chosen for that slot.
            If Not cmbPhoneSearch.Tag Is Nothing Then
                Dim udtProduct As Product
                udtProduct = CType(cmbPhoneSearch.Tag, Product)
                ' For a deal item the Product's pDealItemID is set to 1, which
                ' AddConnectionCommponentRow then writes to the DealItemID column.
                If mbDealItem Then
                    udtProduct.pDealItemID = 1
                End If

                Dim drConnectionComponent As DataRow
                ' The phone row is added before the insurance call, and its ConnectionComponentID
                ' is passed on so the insurance row attaches to the handset; no other component
                ' gets this call.
                drConnectionComponent = AddConnectionCommponentRow(udtProduct)
                dtConnectionComponent.Rows.Add(drConnectionComponent)
                Call SetConnectionInsuranceData(drConnectionComponent("ConnectionComponentID"))
            End If

            If Not cmbTariffSearch.Tag Is Nothing Then
                Dim udtProduct As Product
                udtProduct = CType(cmbTariffSearch.Tag, Product)

                If mbDealItem Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            End If

            If Not txtSelectedSIM.Tag Is Nothing Then
                Dim udtProduct As Product
                udtProduct = CType(txtSelectedSIM.Tag, Product)

                If mbDealItem Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            End If

            ' CheckedIndices yields the positions of ticked entries, and each entry's ItemData
            ' carries the Product to add.
            For Each itm As Integer In chkTariffOptions.CheckedIndices

                Dim udtProduct As Product

                udtProduct = CType(CType(chkTariffOptions.Items(itm), cListItems).ItemData, Product)
                If mbDealItem Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next

            For Each itm As Integer In chkServices.CheckedIndices
                Dim udtProduct As Product
                udtProduct = CType(CType(chkServices.Items(itm), cListItems).ItemData, Product)
                If mbDealItem Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next

            ' Index 0 of the insurance list means no insurance, so any other selection adds that
            ' insurance product as one more component.
            If Not (cmbInsurance.SelectedIndex = 0) Then
                Dim index As Integer = cmbInsurance.SelectedIndex
                Dim udtProduct As Product
                udtProduct = CType(CType(cmbInsurance.Items(index), cListItems).ItemData, Product)
                If mbDealItem Then
                    udtProduct.pDealItemID = 1
                End If
                dtConnectionComponent.Rows.Add(Me.AddConnectionCommponentRow(udtProduct))
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Only the trackable path changes data: with the default TrackableItemID of 0 nothing in
    ''' dtTrackableItem is touched, and errors are shown rather than passed to the caller.
    ''' </summary>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ItemStatusID As Integer = 3)
        Dim dr() As DataRow

        Try
            dr = dtProduct.Select("ProductID=" & ProductID)
            If dr.Length > 0 Then
            End If
            If Not TrackableItemID = 0 Then 'Means unbarring a specific trackable stock
                dr = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                If dr.Length > 0 Then
                    ' Only the first matching trackable item row gets the new status, which
                    ' defaults to 3 unless the caller passes another value, such as 1 from
                    ' SetConnectionComponentData.
                    dr(0)("ItemStatusID") = ItemStatusID
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' With prePay True this returns the result of ChangehandsetType using network ID 3; with
    ''' prePay False nothing runs and the default False is returned, and an exception also gives
    ''' False.
    ''' </summary>
    Private Function HandsetChangeprocess(ByVal prePay As Boolean) As Boolean

        Try

            If (prePay = True) Then


                If ChangehandsetType(3) = True Then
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
    ''' Builds a detached row from a Product without adding it, so the caller must add it to
    ''' dtConnectionComponent; each call also appends exactly one ID to either iTrackableItemIDs or
    ''' iProductIDs, and errors go up to the caller.
    ''' </summary>
    Public Function AddConnectionCommponentRow(ByVal udtProduct As Product) As DataRow
        Try
            Dim drProduct As DataRow
            drProduct = dtConnectionComponent.NewRow()
            drProduct("ConnectionID") = iConnectionID
            drProduct("ProductID") = udtProduct.pProductID
            drProduct("Quantity") = udtProduct.pQty
            If Not udtProduct.pTrackableItemID = 0 Then
                drProduct("TrackableItemID") = udtProduct.pTrackableItemID
                'Fill struct array from a Barred trackable Item
                ReDim Preserve iTrackableItemIDs(iTrackableItemIDs.GetUpperBound(0) + 1)
                iTrackableItemIDs(iTrackableItemIDs.Length - 1) = udtProduct.pTrackableItemID
            Else
                'Fill struct array from Non trackable Product
                ReDim Preserve iProductIDs(iProductIDs.GetUpperBound(0) + 1)
                iProductIDs(iProductIDs.Length - 1) = udtProduct.pProductID
            End If
            drProduct("CommissionProviderID") = udtProduct.pCommissionProviderID
            drProduct("ActivatedDate") = dtpConnectionDate.Value
            drProduct("bActive") = 1 'New connection may not activate field including only bitnly active. So should be set as active.
            drProduct("Price") = udtProduct.pPrice
            drProduct("Cost") = udtProduct.pCost
            drProduct("ActualCost") = udtProduct.pActualCost
            drProduct("Commission") = udtProduct.pCommission
            ' Concatenating with an empty string turns Nothing into an empty string, which Val
            ' reads as 0, so a missing value gives 0 instead of an error.
            drProduct("TotalNonSaleStaffCommission") = Val(udtProduct.pNonSaleStaffCommission & "")
            drProduct("CashBack") = udtProduct.pCashBack
            drProduct("PaymentTermID") = udtProduct.PaymentTermID
            drProduct("DealItemID") = udtProduct.pDealItemID
            drProduct("DealerPrice") = udtProduct.pDealerPrice
            drProduct("TotalCommissionDueForGP") = udtProduct.pCommissionForGP
            drProduct("TotalNonSaleStaffCommissionForGP") = Val(udtProduct.pNonSaleStaffCommissionForGP & "")
            drProduct("ProductTypeID") = udtProduct.pProductTypeID
            ' These decimal columns are added to the table only when a non-zero value first needs
            ' them; a zero value leaves that row's column DBNull, as do rows created before the
            ' column existed.
            If udtProduct.pHandsetSubsidyCommissionForGP <> 0 Then
                If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") = False Then
                    Dim vColumn As New DataColumn("HandsetSubsidyCommissionForGP")
                    vColumn.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(vColumn)
                End If
                drProduct("HandsetSubsidyCommissionForGP") = udtProduct.pHandsetSubsidyCommissionForGP
            End If

            If udtProduct.pFOCAmountForSale <> 0 Then
                If dtConnectionComponent.Columns.Contains("FOCAmountForSale") = False Then
                    Dim vColumn1 As New DataColumn("FOCAmountForSale")
                    vColumn1.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(vColumn1)
                End If
                drProduct("FOCAmountForSale") = udtProduct.pFOCAmountForSale
            End If

            If udtProduct.pUpgradePremiumForSale <> 0 Then
                If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") = False Then
                    Dim vColumn2 As New DataColumn("UpgradePremiumForSale")
                    vColumn2.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(vColumn2)
                End If
                drProduct("UpgradePremiumForSale") = udtProduct.pUpgradePremiumForSale
            End If

            ' The bPrintInConnectionAgreement flag is set only when service code statuses are
            ' loaded; otherwise the column may be absent or stay DBNull for this row.
            If (Not dtServiceCodeStatus Is Nothing AndAlso dtServiceCodeStatus.Rows.Count > 0) Then
                Dim strServiceCode As String
                Dim drProducts As DataRow()

                strServiceCode = ""

                If dtConnectionComponent.Columns.Contains("bPrintInConnectionAgreement") = False Then
                    dtConnectionComponent.Columns.Add("bPrintInConnectionAgreement", System.Type.GetType("System.Boolean"))
                End If

                ' The product's supplier code comes from the session's cached tblProduct, and an
                ' unknown product leaves the code empty, which skips the flag below.
                drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & udtProduct.pProductID)
                If drProducts.Length > 0 Then
                    strServiceCode = drProducts(0)("IntegSupplierProductCode").ToString()
                End If

                ''get bPrintInConnectionAgreement 
                If strServiceCode <> "" Then
                    Dim drCompServicecodes As DataRow()
                    ' Quotes are doubled for the filter syntax, so a code O'X becomes 'O''X', and
                    ' concatenating True yields the text Status = True.
                    drCompServicecodes = dtServiceCodeStatus.Select("ServiceCode = '" & strServiceCode.Replace("'", "''") & "' AND Status = " & True)

                    ' The flag is True only when the code has a status row with Status True; a
                    ' known code with no such row gets False.
                    If drCompServicecodes.Length > 0 Then
                        drProduct("bPrintInConnectionAgreement") = True
                    Else
                        drProduct("bPrintInConnectionAgreement") = False
                    End If
                End If
            End If
            Return drProduct

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' An insurance index of 0 deletes this connection's insurance rows, if the connection ID is
    ''' positive, and clears oInsurance so nothing further is written; otherwise oInsurance, when
    ''' set, is copied onto a row for the given component.
    ''' </summary>
    Private Function SetConnectionInsuranceData(ByVal iConnectionComponentID As Integer) As Boolean
        Try
            If cmbInsurance.SelectedIndex = 0 Then
                If iConnectionID > 0 Then
                    Dim drs() As DataRow
                    drs = dtInsurance.Select("ConnectionID =" & iConnectionID)
                    For Each dr As DataRow In drs
                        dr.Delete()
                    Next
                End If
                oInsurance = Nothing
            End If
            If Not oInsurance Is Nothing Then
                Dim objCon As DataRow
                Dim drInsurances() As DataRow
                drInsurances = dtInsurance.Select("ConnectionComponentID=" & iConnectionComponentID)
                ' An existing row for the component is reused, so repeated calls update one
                ' insurance row instead of adding more.
                If drInsurances.Length = 0 Then
                    objCon = dtInsurance.NewRow()
                Else
                    objCon = drInsurances(0)
                End If

                With CType(oInsurance, cWCS)
                    objCon("pTitle") = .Title
                    objCon("pInitials") = .Initials
                    objCon("pFirstName") = .FirstName
                    objCon("pSurname") = .Surname
                    objCon("pAddressLine1") = .Street
                    objCon("pAddressLine2") = .AddressLine2
                    objCon("pAddressLine3") = .County
                    objCon("pAddressLine4") = .Country
                    objCon("pPostcode") = .Postcode
                    objCon("uTitle") = .UserTitle
                    objCon("uInitials") = .UserInitials
                    objCon("uFirstName") = .UserFirstName
                    objCon("uSurname") = .UserSurname
                    objCon("uAddressLine1") = .UserStreet
                    objCon("uAddressLine2") = .UserAddressLine2
                    objCon("uAddressLine3") = .UserCounty
                    objCon("uAddressLine4") = .UserCountry
                    objCon("uPostcode") = .UserPostcode
                    objCon("AccountName") = .AccountName
                    objCon("AccountNumber") = .AccountNumber
                    objCon("SortCode") = .SortCode
                    objCon("PolicyPurchaseDate") = .PolicyPurchaseDate
                    objCon("InsuranceStartDate") = .InsuranceStartDate
                    objCon("ProductIDCode") = .ProductIDCode
                    ' Make, model and handset name come from the phone Product in
                    ' cmbPhoneSearch.Tag, which is set whenever SetConnectionComponentData calls
                    ' this method.
                    objCon("Make") = CType(cmbPhoneSearch.Tag, Product).pMake
                    objCon("Model") = CType(cmbPhoneSearch.Tag, Product).pModel
                    objCon("HandsetName") = CType(cmbPhoneSearch.Tag, Product).pName
                    objCon("MobileNumber") = txtPhoneNo.Text.Trim()
                    objCon("IMEI") = strIMEI.ToString()
                    objCon("StoreName") = .StoreName
                    objCon("StoreCode") = .StoreCode
                    objCon("Salesman") = .Salesman
                    objCon("ProcessDate") = .ProcessDate
                    objCon("Note") = .Note
                    objCon("EBusinessProcessID") = .EBusinessProcessID
                    objCon("InsuranceStatusID") = .InsuranceStatusID
                    objCon("ConnectionID") = iConnectionID
                    objCon("ConnectionComponentID") = iConnectionComponentID
                    objCon("BankName") = .BankName
                    objCon("Branch") = .Branch
                    objCon("PostCode") = .BankPostCode
                    objCon("AddressLine1") = .BankAddress1
                    objCon("AddressLine2") = .BankAddress2
                    objCon("AddressLine3") = .BankAddress3
                    objCon("AddressLine4") = .BankAddress4
                    objCon("City") = .BankCity
                    objCon("County") = .BankCounty
                    objCon("Premium") = .Premium
                End With

                ' A new row is added to the table only after all its fields are filled; a reused
                ' row is already in the table.
                If (drInsurances.Length = 0) Then
                    dtInsurance.Rows.Add(objCon)
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function ChangehandsetType(ByVal intNetworkID As Integer) As Boolean
        Try

            Dim udtThreeSale As wsi.wsIntegration
            udtThreeSale = New wsi.wsIntegration()
            ' The server path is uppercased before the replacement, so a path containing wsMain
            ' matches WSMAIN and becomes wsIntegration, with the rest of the path left uppercased.
            udtThreeSale.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim ss As String
            Dim drThreeIDs As DataRow
            Dim dsThreeIDs As DataSet
            ' The tariff's product ID is passed twice alongside the phone's, and the stock code
            ' used below is threeId from the first row of tblHandsetID.
            dsThreeIDs = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, Nothing, cSession.DealerCode)
            drThreeIDs = dsThreeIDs.Tables("tblHandsetID").Rows(0)
            Dim straStock As String
            straStock = drThreeIDs("threeId")
            ' An empty stock code skips the service call entirely, and the function then returns
            ' its default False without logging.
            If straStock <> "" Then

                ss = udtThreeSale.ChangeHandsetType(intNetworkID, mstrNetworkSaleID, straStock, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

                ' An empty reply from the service means success and clears mboolHandsetChange; any
                ' other text is shown to the user, logged, and followed by a call to Cancle3Sale
                ' with NOTRQ.
                If ss = "" Then
                    mboolHandsetChange = False
                    WriteToLog("Change Handset Sucsess,SaleID " & mstrNetworkSaleID)
                    Return True
                Else
                    MsgBox(ss, MsgBoxStyle.Information, "salestar connect")
                    WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & ss)
                    Call Cancle3Sale(iNetworkID, "NOTRQ")
                    Return False
                End If

            End If


        Catch ex As Exception
            ' On an exception the failure is logged and mstrNetworkSaleID is cleared, unlike the
            ' failure path above, which keeps it.
            WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & ex.Message)
            mstrNetworkSaleID = ""

            Return False
        End Try
    End Function

    Private Function SetConnectionProofData() As Boolean
        Try

            ' With no grid data source, no proof rows are changed.
            If dgvProof.DataSource Is Nothing Then
                Exit Function
            End If

            Dim dt As DataTable
            ' DataView.Table is the whole underlying table, so rows hidden by the view's filter
            ' are processed as well.
            dt = CType(dgvProof.DataSource, DataView).Table

            Dim dr As DataRow
            Dim drs() As DataRow
            For Each dr In dt.Rows

                '---------- Start: if C2 is insert credit check and use existing credit check case---------
                If dr("Select") Then
                    ' When a credit check proof list exists, a ticked proof not in it is skipped
                    ' entirely, being neither linked nor deleted.
                    If lstProofIDCreditCheck IsNot Nothing Then
                        If Not lstProofIDCreditCheck.Contains(dr("ProofID").ToString()) Then
                            Continue For
                        End If
                    End If
                    '---------- End: if C2 is insert credit check and use existing credit check case---------

                    drs = dtProofConnection.Select("(ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL) AND ProofID = " & dr("ProofID"))
                    If drs.Length > 0 Then
                        For Each drUpdate As DataRow In drs
                            If IsDBNull(drUpdate("ConnectionID")) Then
                                drUpdate("ConnectionID") = iConnectionID
                            End If
                        Next
                    Else
                        ' The ProofTypeID column is created on demand, so the copy from the grid
                        ' row below always has a column to write into.
                        If Not (dtProofConnection.Columns.Contains("ProofTypeID")) Then
                            dtProofConnection.Columns.Add("ProofTypeID", System.Type.GetType("System.Int32"))
                        End If
                        Dim drInsert As DataRow
                        drInsert = dtProofConnection.NewRow()
                        drInsert("ProofID") = dr("ProofID")
                        drInsert("ConnectionID") = iConnectionID
                        drInsert("CreatedDate") = Date.Now
                        drInsert("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        If (dtProofConnection.Columns.Contains("ProofTypeID")) Then
                            drInsert("ProofTypeID") = dr("ProofTypeID")
                        End If
                        dtProofConnection.Rows.Add(drInsert)
                    End If
                Else
                    ' Unticking a proof deletes both its rows for this connection and any of its
                    ' rows not yet linked to a connection.
                    drs = dtProofConnection.Select("(ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL) AND ProofID = " & dr("ProofID"))
                    For Each drDelete As DataRow In drs
                        drDelete.Delete()
                    Next
                End If
            Next



        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Sets ProofReviewStatusID to 3 and clears ProofQualityID when any proof is linked, and sets
    ''' it to 1 when none is linked or dtProofConnection is Nothing; if no connection row matches,
    ''' indexing the Select result throws and the message is shown.
    ''' </summary>
    Private Function SetConnectionDataWithProofReviewStatus() As Boolean
        Try
            Dim drConnection As DataRow
            drConnection = dtConnection.Select("ConnectionID=" & iConnectionID)(0)
            If Not dtProofConnection Is Nothing Then
                Dim drs() As DataRow
                ' Select skips rows marked Deleted, so proofs unticked by SetConnectionProofData
                ' do not count toward status 3.
                drs = dtProofConnection.Select("ConnectionID =" & iConnectionID)

                If drs.Length > 0 Then
                    drConnection("ProofReviewStatusID") = 3
                    drConnection("ProofQualityID") = DBNull.Value
                Else
                    drConnection("ProofReviewStatusID") = 1
                End If
            Else
                drConnection("ProofReviewStatusID") = 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
