' Builds the in-memory rows that describe one connection in a sale wizard: its components,
' insurance, proof links and proof review status. SetConnectionComponentData is the main entry
' point; when editing, it first undoes the connection's existing components, then adds one row per
' selected product through AddConnectionCommponentRow, which also records each row's trackable
' item ID or product ID in one of two arrays. The phone row triggers SetConnectionInsuranceData,
' which keys its insurance row by that component's ID. SetConnectionProofData syncs proof links
' with the proof grid, and SetConnectionDataWithProofReviewStatus derives the connection's review
' status from those links, so it must run after them. ChangehandsetType calls the integration web
' service, and Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase
#Region "Locals"




    'for 3UK

#End Region

#Region "Functions"

    ''' <summary>
    ''' Existing rows must be removed before new ones are added, so that editing replaces this
    ''' connection's components instead of doubling them. Exceptions are rethrown, so the caller
    ''' decides how to report a failure.
    ''' </summary>
    Public Function SetConnectionComponentData() As Boolean
        Try
            ' ReDim to -1 leaves both arrays empty, with an upper bound of -1, so the first append
            ' in AddConnectionCommponentRow lands at index 0.
            ReDim iProductIDs(-1)
            ReDim iTrackableItemIDs(-1)

            If bIsEditConnection Then
                Dim dr As DataRow, drv() As DataRow, drv2() As DataRow
                ' Select returns an array snapshot, so deleting rows inside the loop does not
                ' disturb the iteration. Select also skips rows that are already deleted, so
                ' running this twice does not undo a component twice.
                For Each dr In dtConnectionComponent.Select("ConnectionID=" & iConnectionID)
                    drv = dtSaleOrderDetail.Select("SaleorderDetailID=" & dr("SaleorderDetailID") & " and bIsConnectable=True")

                    If IsDBNull(dr("TrackableItemID")) = False Then
                        ' A sale order item row with this TrackableItemID must exist; otherwise
                        ' drv2(0) raises an error that reaches the caller.
                        drv2 = dtSaleOrderItem.Select("TrackableItemID=" & dr("TrackableItemID"))
                        'mark as pending
                        UpdateInventory(drv2(0)("ProductID"), dr("TrackableItemID"), 1)
                        drv2(0).Delete()
                    End If

                    ' Only connectable detail rows are adjusted. For example, a quantity of 2
                    ' becomes 1 and the row is kept, while 1 becomes 0 and the row is deleted.
                    If drv.Length > 0 Then
                        drv(0)("Quantity") -= 1
                        If drv(0)("Quantity") < 1 Then drv(0).Delete()
                    End If

                    dr.Delete()
                Next

                ' Insurance for the connection is dropped as well; if a phone is still selected,
                ' the block below recreates it.
                For Each dr In dtInsurance.Select("ConnectionID=" & iConnectionID)
                    dr.Delete()
                Next
            End If


            Dim oProduct As Product
            Dim drRet As DataRow

            ' Each control's Tag holds the chosen Product, and a Tag of Nothing means nothing was
            ' chosen, so no row is added.
            If cmbPhoneSearch.Tag IsNot Nothing Then
                oProduct = CType(cmbPhoneSearch.Tag, Product)
                ' The deal flag is written onto the Product held in the Tag itself, so it stays
                ' set on that object after this call.
                If mbDealItem = True Then oProduct.pDealItemID = 1

                ' The phone row is added to the table before its ConnectionComponentID is read, so
                ' the insurance row is keyed by the value the row holds once it is in the table.
                drRet = AddConnectionCommponentRow(oProduct)
                dtConnectionComponent.Rows.Add(drRet)
                SetConnectionInsuranceData(drRet("ConnectionComponentID"))
            End If

            If cmbTariffSearch.Tag IsNot Nothing Then
                oProduct = CType(cmbTariffSearch.Tag, Product)
                If mbDealItem = True Then oProduct.pDealItemID = 1
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))

            End If


            If txtSelectedSIM.Tag IsNot Nothing Then
                oProduct = CType(txtSelectedSIM.Tag, Product)
                If mbDealItem = True Then oProduct.pDealItemID = 1
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
            End If

            Dim i As Integer
            ' CheckedIndices yields only ticked entries, and each entry's ItemData holds the
            ' Product.
            For Each i In chkTariffOptions.CheckedIndices
                oProduct = CType(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                If mbDealItem = True Then oProduct.pDealItemID = 1
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
            Next

            For Each i In chkServices.CheckedIndices
                oProduct = CType(CType(chkServices.Items(i), cListItems).ItemData, Product)
                If mbDealItem = True Then oProduct.pDealItemID = 1
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
            Next

            ' Index 0 of the insurance list means no insurance; any other index adds the chosen
            ' insurance product as a component.
            If cmbInsurance.SelectedIndex <> 0 Then
                i = cmbInsurance.SelectedIndex
                oProduct = CType(CType(cmbInsurance.Items(i), cListItems).ItemData, Product)
                If mbDealItem = True Then oProduct.pDealItemID = 1
                dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Only the trackable-item branch changes data: it sets ItemStatusID on the matching
    ''' dtTrackableItem row, using 3 when no status is passed. When TrackableItemID is 0, or no row
    ''' matches, nothing changes. Errors are shown to the user rather than thrown.
    ''' </summary>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ItemStatusID As Integer = 3)
        Dim drv() As DataRow
        Try
            drv = dtProduct.Select("ProductID=" & ProductID)
            If drv.Length > 0 Then
                ' mark as empty
            End If

            If TrackableItemID <> 0 Then
                drv = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)

                If drv.Length > 0 Then drv(0)("ItemStatusID") = ItemStatusID

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For prepay, the function returns the result of ChangehandsetType with network ID 3, and any
    ''' exception turns into False.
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
    ''' The function builds a row but does not add it, so the caller must add it to
    ''' dtConnectionComponent. As a side effect it appends the product to iTrackableItemIDs or
    ''' iProductIDs, and it creates optional columns the first time they are needed.
    ''' </summary>
    Function AddConnectionCommponentRow(ByVal udtProduct As Product) As DataRow
        Try
            Dim drNew As DataRow = dtConnectionComponent.NewRow
            drNew("ConnectionID") = iConnectionID ' Get New ID
            drNew("ProductID") = udtProduct.pProductID
            drNew("Quantity") = udtProduct.pQty



            ' Each product goes into exactly one of the two arrays: trackable items by item ID,
            ' everything else by product ID.
            If udtProduct.pTrackableItemID <> 0 Then
                drNew("TrackableItemID") = udtProduct.pTrackableItemID

                ' Worked example: with an empty array, GetUpperBound(0) is -1, so ReDim Preserve
                ' gives an upper bound of 0 (length 1) and the ID is stored at Length - 1 = 0. The
                ' next call gives length 2 and stores the ID at index 1.
                ReDim Preserve Me.iTrackableItemIDs(Me.iTrackableItemIDs.GetUpperBound(0) + 1)
                Me.iTrackableItemIDs(Me.iTrackableItemIDs.Length - 1) = udtProduct.pTrackableItemID

            Else
                ReDim Preserve Me.iProductIDs(Me.iProductIDs.GetUpperBound(0) + 1)
                Me.iProductIDs(Me.iProductIDs.Length - 1) = udtProduct.pProductID
            End If

            drNew("CommissionProviderID") = udtProduct.pCommissionProviderID
            drNew("ActivatedDate") = dtpConnectionDate.Value
            drNew("bActive") = 1
            drNew("Price") = udtProduct.pPrice 'actual price 
            drNew("Cost") = udtProduct.pCost 'commission PaymentProfile
            drNew("ActualCost") = udtProduct.pActualCost 'Actual Cost PaymentProfile
            drNew("Commission") = udtProduct.pCommission ' Commssion include training
            ' Appending "" turns Nothing into an empty string, and Val of an empty string is 0.
            ' Val reads only the leading numeric part of the text.
            drNew("TotalNonSaleStaffCommission") = Val(udtProduct.pNonSaleStaffCommission & "")
            drNew("CashBack") = udtProduct.pCashBack
            drNew("PaymentTermID") = udtProduct.PaymentTermID
            drNew("DealItemID") = udtProduct.pDealItemID

            drNew("DealerPrice") = udtProduct.pDealerPrice
            drNew("TotalCommissionDueForGP") = udtProduct.pCommissionForGP
            drNew("TotalNonSaleStaffCommissionForGP") = Val(udtProduct.pNonSaleStaffCommissionForGP & "")
            drNew("ProductTypeID") = udtProduct.pProductTypeID
            ' This column is created only the first time a product with a nonzero value appears.
            ' Rows created earlier, and rows whose value is zero, keep DBNull in it. The same
            ' pattern applies to the two columns below.
            If udtProduct.pHandsetSubsidyCommissionForGP <> 0 Then
                If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") = False Then
                    Dim dcHandsetSubsidyCommissionForGP As New DataColumn("HandsetSubsidyCommissionForGP")
                    dcHandsetSubsidyCommissionForGP.DataType = Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(dcHandsetSubsidyCommissionForGP)
                End If
                drNew("HandsetSubsidyCommissionForGP") = udtProduct.pHandsetSubsidyCommissionForGP
            End If

            If udtProduct.pFOCAmountForSale <> 0 Then
                If dtConnectionComponent.Columns.Contains("FOCAmountForSale") = False Then
                    Dim dcFOCAmountForSale As New DataColumn("FOCAmountForSale")
                    dcFOCAmountForSale.DataType = Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(dcFOCAmountForSale)
                End If
                drNew("FOCAmountForSale") = udtProduct.pFOCAmountForSale
            End If

            If udtProduct.pUpgradePremiumForSale <> 0 Then
                If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") = False Then
                    Dim dcUpgradePremiumForSale As New DataColumn("UpgradePremiumForSale")
                    dcUpgradePremiumForSale.DataType = Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(dcUpgradePremiumForSale)
                End If
                drNew("UpgradePremiumForSale") = udtProduct.pUpgradePremiumForSale
            End If
            ' The print flag is worked out only when the tariff data holds a non-empty
            ' tblServiceCodeStatus table. In that case the column is ensured even when the product
            ' has no supplier code, and the field is then left DBNull.
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") _
                                                    AndAlso dsTariffAndOptions.Tables("tblServiceCodeStatus").Rows.Count > 0 Then
                Dim strX3ProductCode As String = ""
                Dim drProducts As DataRow()
                If Not dtConnectionComponent.Columns.Contains("bPrintInConnectionAgreement") Then
                    dtConnectionComponent.Columns.Add("bPrintInConnectionAgreement", Type.GetType("System.Boolean"))
                End If

                ' The supplier product code comes from the session's cached product table. If no
                ' cached row matches, the code stays empty and the flag is not set.
                drProducts = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & udtProduct.pProductID)
                If drProducts.Length > 0 Then strX3ProductCode = drProducts(0)("IntegSupplierProductCode").ToString()
                If strX3ProductCode <> "" Then
                    Dim drX3Status As DataRow()
                    ' Concatenating True produces the filter text "Status = True". The flag
                    ' becomes True only when some status row has this service code with a true
                    ' status.
                    drX3Status = dsTariffAndOptions.Tables("tblServiceCodeStatus").Select("ServiceCode = '" & strX3ProductCode & "' AND Status = " & True)
                    If drX3Status.Length > 0 Then
                        drNew("bPrintInConnectionAgreement") = True
                    Else
                        drNew("bPrintInConnectionAgreement") = False
                    End If
                End If
            End If
            Return drNew
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' When the insurance list is at index 0, this connection's insurance rows are deleted (only if
    ''' iConnectionID is positive), oInsurance is cleared, and the function exits. Otherwise the row
    ''' for this component is updated in place, or created and added once all its fields are filled.
    ''' </summary>
    Private Function SetConnectionInsuranceData(ByVal iConnectionComponentID As Integer) As Boolean
        Try


            If cmbInsurance.SelectedIndex = 0 Then

                If iConnectionID > 0 Then
                    For Each drDelete As DataRow In dtInsurance.Select("ConnectionID =" & iConnectionID)
                        drDelete.Delete()
                    Next
                End If

                oInsurance = Nothing

            End If

            If oInsurance Is Nothing Then Exit Function


            Dim dr As DataRow, drv() As DataRow
            ' Lookup is by component ID, not connection ID, so each component has at most one
            ' insurance row through this path.
            drv = dtInsurance.Select("ConnectionComponentID=" & iConnectionComponentID)
            If drv.Length = 0 Then
                dr = dtInsurance.NewRow
            Else
                dr = drv(0)
            End If


            ' The p-prefixed columns take the main name and address and the u-prefixed columns
            ' take the User properties. In both sets, AddressLine3 takes the county and
            ' AddressLine4 the country.
            With CType(oInsurance, cWCS)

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
                ' Handset details come from the phone Tag. This method is only reached from the
                ' branch where that Tag is not Nothing.
                dr("Make") = CType(cmbPhoneSearch.Tag, Product).pMake
                dr("Model") = CType(cmbPhoneSearch.Tag, Product).pModel
                dr("HandsetName") = CType(cmbPhoneSearch.Tag, Product).pName
                dr("MobileNumber") = txtPhoneNo.Text.Trim
                ' strIMEI is stored as text, together with the trimmed mobile number from the
                ' form.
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

            ' Only a newly created row needs adding; an existing row was edited in place.
            If drv.Length = 0 Then
                dtInsurance.Rows.Add(dr)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Asks the integration service to change the handset type for the current network sale. It
    ''' returns True only when the service answers with an empty response code. Without an explicit
    ''' Return, the function ends with its default value of False.
    ''' </summary>
    Private Function ChangehandsetType(ByVal intNetworkID As Integer) As Boolean
        Try
            Dim strResponseCode As String
            Dim dsThreeID As DataSet
            Dim odrThreeID As DataRow
            Dim wsIntgration As New wsi.wsIntegration
            ' String.Replace is case-sensitive, so the path is uppercased first so that "WSMAIN"
            ' matches however it was written. For example, server/wsmain/svc becomes
            ' SERVER/wsIntegration/SVC.
            wsIntgration.Url = cSession.ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")
            Dim pNewHandset As String

            ' The tariff product ID is passed in both of the first two arguments. Only the first
            ' row of tblHandsetID is read, so that table must have at least one row.
            dsThreeID = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID,
                                      CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, Nothing, cSession.DealerCode)
            odrThreeID = dsThreeID.Tables("tblHandsetID").Rows(0)

            pNewHandset = odrThreeID("threeId")
            ' An empty handset code skips the service call entirely.
            If pNewHandset <> "" Then
                strResponseCode = wsIntgration.ChangeHandsetType(intNetworkID,
                                                             mstrNetworkSaleID, pNewHandset,
                                                             mstrEbuisnessUID, mstrEbuisnessPass,
                                                             mstrEBuisnessUrl)

                ' An empty response means success and clears the pending handset-change flag. Any
                ' other text is shown to the user, logged, and followed by Cancle3Sale with
                ' "NOTRQ".
                If strResponseCode = "" Then
                    mboolHandsetChange = False
                    WriteToLog("Change Handset Sucsess,SaleID " & mstrNetworkSaleID)
                    Return True
                Else
                    MsgBox(strResponseCode, MsgBoxStyle.Information, "calritro connect")
                    WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & strResponseCode)
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    Return False
                End If
            End If
        Catch ex As Exception
            ' On an exception the network sale ID is cleared, so later code sees no active network
            ' sale. Cancle3Sale is not called on this path.
            WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & ex.Message)
            mstrNetworkSaleID = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes dtProofConnection match the Select checkboxes in the proof grid. The function exits
    ''' when the grid has no data source. It walks every row of the DataView's underlying table,
    ''' including rows hidden by the view's filter.
    ''' </summary>
    Private Function SetConnectionProofData() As Boolean
        Try
            Dim dtProof As DataTable
            Dim drProof As DataRow, drProofConn() As DataRow
            Dim drProofConnNew As DataRow, drNewProofs() As DataRow, drNewProof As DataRow

            If dgvProof.DataSource Is Nothing Then Exit Function

            LoadProofData()

            dtProof = CType(dgvProof.DataSource, DataView).Table

            For Each drProof In dtProof.Rows
                If CType(drProof("Select"), Boolean) Then

                    ' When a credit-check proof list exists, a ticked proof outside that list is
                    ' skipped and left as it is.
                    If Not lstProofIDCreditCheck Is Nothing Then
                        If Not lstProofIDCreditCheck.Contains(CInt(drProof("ProofID").ToString())) Then
                            Continue For
                        End If
                    End If

                    ' Links that have no ConnectionID yet are included, so they are claimed for
                    ' this connection instead of being duplicated.
                    drProofConn = dtProofConnection.Select("(ConnectionID = " & Me.iConnectionID &
                        " OR ConnectionID IS NULL) AND ProofID = " & drProof("ProofID"))

                    If drProofConn.Length > 0 Then
                        For Each drProofConnNew In drProofConn
                            If IsDBNull(drProofConnNew("ConnectionID")) Then
                                drProofConnNew("ConnectionID") = iConnectionID
                            End If
                        Next
                    Else
                        ' ProofTypeID is added on demand so that the new row can carry the proof's
                        ' type.
                        If Not dtProofConnection.Columns.Contains("ProofTypeID") Then
                            dtProofConnection.Columns.Add("ProofTypeID", Type.GetType("System.Int32"))
                        End If
                        drProofConnNew = dtProofConnection.NewRow()
                        drProofConnNew("ProofID") = drProof("ProofID")
                        drProofConnNew("ConnectionID") = iConnectionID
                        drProofConnNew("CreatedDate") = Date.Now
                        drProofConnNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        If dtProofConnection.Columns.Contains("ProofTypeID") Then
                            drProofConnNew("ProofTypeID") = drProof("ProofTypeID")
                        End If
                        dtProofConnection.Rows.Add(drProofConnNew)
                    End If
                Else
                    ' An unticked proof loses its links to this connection and any unassigned
                    ' links, even when it is absent from the credit-check list. Links to other
                    ' connections are left untouched.
                    drNewProofs = dtProofConnection.Select("(ConnectionID = " & Me.iConnectionID &
                        " OR ConnectionID IS NULL) AND ProofID = " & drProof("ProofID"))

                    For Each drNewProof In drNewProofs
                        drNewProof.Delete()
                    Next
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' If any proof link for the connection remains, ProofReviewStatusID is set to 3 and
    ''' ProofQualityID is cleared; otherwise it is set to 1. Select ignores deleted rows, so links
    ''' removed by SetConnectionProofData do not count. A connection row with this ID must exist, or
    ''' indexing at (0) fails.
    ''' </summary>
    Private Function SetConnectionDataWithProofReviewStatus() As Boolean
        Try
            Dim drConnection As DataRow, drConnectionProof() As DataRow

            drConnection = dtConnection.Select("ConnectionID=" & iConnectionID)(0)

            If Not dtProofConnection Is Nothing Then

                drConnectionProof = dtProofConnection.Select("ConnectionID =" & iConnectionID)

                If drConnectionProof.Length > 0 Then
                    drConnection("ProofReviewStatusID") = 3
                    drConnection("ProofQualityID") = DBNull.Value
                Else
                    drConnection("ProofReviewStatusID") = 1
                End If
            Else
                drConnection("ProofReviewStatusID") = 1
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
