Imports Calritro.View.Common.wsNetworkIntegration
Imports System.IO
Imports System.Text
Imports System.Xml.Xsl

' frmSaleConnectionWizardEE's members that its pieces call and the first commit leaves out, in
' the form the sibling wizard (frmSaleConnectionWizardMVNO) holds them, adapted where this wizard
' differs: the credit check row is saved under the EE network and may name the customer and
' number it ran for.
Partial Public Class frmSaleConnectionWizardEE


    ''' <summary>
    ''' Setting this property runs a whole selection pass: each trackable item ID becomes a Product,
    ''' is checked for a supplier, and is filed as the handset (product type 1) or the SIM (type 5).
    ''' The optional arguments carry the prices, costs and commissions a saved connection or deal
    ''' already fixed. Price, cashback and cost arguments default to -1, which the code reads as no
    ''' value given, and commission defaults to 0. Because the property is WriteOnly, callers can
    ''' never read the array back through it.
    ''' </summary>
    Public WriteOnly Property TrackableItemIDs(Optional ByVal dCommission As Decimal = 0, Optional ByVal dPrice As Decimal = -1, _
                                    Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, _
                                    Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                    Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, _
                                    Optional ByVal dActualCost As Decimal = -1, Optional ByVal pProduct As Product = Nothing) As Integer()
        Set(ByVal value As Integer())
            Dim dtHandsetTariffPriceCommissionCashBack As DataTable
            Dim drHandsetTariffPriceCommissionCashBack As DataRow
            Dim _Product As Product
            Dim iTrackableItemID As Integer
            Dim strColumn As String
            Dim iSupplierID As Integer
            Dim strSerialColumnName As String
            Dim strPhoneNoColumnName As String

            ' The array is stored in the form's field before the loop, so the IDs stay recorded
            ' even when the loop leaves early on a product without a supplier.
            iTrackableItemIDs = value

            ' Each ID goes through the same steps, and a later handset or SIM overwrites the Tag
            ' an earlier one set. With two handset IDs, only the last stays selected.
            For Each iTrackableItemID In iTrackableItemIDs

                ' A product passed in that already carries a trackable item ID is used as it is,
                ' for every ID in the array. Otherwise AddTrackableItem builds one from the ID
                ' under the wizard's service provider, with the given commission and price and -1
                ' for the remaining amounts.
                If pProduct.pTrackableItemID > 0 Then
                    _Product = pProduct
                Else
                    _Product = AddTrackableItem(iTrackableItemID, iServiceProviderID, dCommission, dPrice, -1, -1, -1, -1, -1, -1)
                End If

                ' While a connection is being loaded the supplier test is skipped, so a restored
                ' connection is put back even where IsHasProductSupplier would refuse its product.
                If bIsLoadingConnection = False Then
                    If IsHasProductSupplier(_Product.pProductID, 0) = False Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), vbInformation, "calritro connect")
                        ' Exit Property leaves the whole setter. IDs after this one are not
                        ' processed, and SetAutomateStyle at the end is not reached.
                        Exit Property
                    End If
                End If

                ' Product type 1 fills the handset side: the phone combo's Tag, the caption with
                ' the IMEI, and, when a tariff is already chosen, the joint handset and tariff
                ' pricing.
                If _Product.pProductTypeID = 1 Then

                    ' When editing, the cost and actual cost come from the arguments, so the
                    ' connection keeps the costs it was saved with. A fresh selection keeps
                    ' whatever the product already holds.
                    If bIsEditConnection = True Then
                        _Product.pCost = dCost
                        _Product.pActualCost = dActualCost
                    End If

                    cmbPhoneSearch.Tag = _Product
                    ' Format type 1 names the column whose value follows "IMEI:" in the caption.
                    ' Example: a handset named X whose IMEI column Format12 holds 123 gives "X
                    ' (IMEI: 123)".
                    strColumn = GetTrackableColmunName(1, _Product.pProductClassID)
                    strHandsetName = _Product.pName & " (IMEI: " & _Product.pTrackableFormatNumber(strColumn) & ")"

                    ' Re-pricing happens only outside loading and only when the tariff combo's Tag
                    ' holds a Product, because price and commission belong to the handset and
                    ' tariff pair.
                    If bIsLoadingConnection = False Then
                        If cmbTariffSearch.Tag IsNot Nothing Then
                            ' The supplier is read from the handset's row in dtTrackableItem, with
                            ' DBNull read as 0. The Select runs once for the null test and once
                            ' for the value. The trackable item ID must have a row there, since
                            ' element (0) of an empty result throws.
                            iSupplierID = CType(IIf(IsDBNull(dtTrackableItem.Select("TrackableItemID=" & _Product.pTrackableItemID)(0)("SupplierID")), 0, dtTrackableItem.Select("TrackableItemID=" & _Product.pTrackableItemID)(0)("SupplierID")), Integer)

                            Dim isForceApplyRetailCom As Boolean = False
                            ' The definition's bPrePay flag and the connection type decide whether
                            ' the service applies retail commission. Connection type ID 1 on a
                            ' non-prepay definition gives True, and every other case gives False.
                            ' Example: type 1 with bPrePay False forces it; the same type on a
                            ' prepay definition does not. The definition ID must have a row in
                            ' dtConnectionDefinition.
                            Dim isConnectionDefinitionPrepay As Boolean = CType(dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)("bPrePay"), Boolean)
                            If iConnectionTypeID = 1 AndAlso isConnectionDefinitionPrepay = False Then
                                isForceApplyRetailCom = True
                            End If
                            Dim _Tariff As Product = CType(cmbTariffSearch.Tag, Product)
                            ' The web service answers for this site, handset, tariff, service
                            ' provider, supplier and dealer. Only its table
                            ' tblHandsetTariffPriceCommissionCashBack is read, and only its first
                            ' row is used.
                            dtHandsetTariffPriceCommissionCashBack = Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(cSession.LogedInSiteID, _Product.pProductID, _Tariff.pProductID, iServiceProviderID, iSupplierID, isForceApplyRetailCom, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")

                            ' With no row, nothing is re-priced: the handset keeps its price and
                            ' the tariff Tag is left as it was.
                            If dtHandsetTariffPriceCommissionCashBack.Rows.Count > 0 Then

                                drHandsetTariffPriceCommissionCashBack = dtHandsetTariffPriceCommissionCashBack.Rows(0)

                                ' For a deal item the price passed in stands. Otherwise the matrix
                                ' price replaces it, with DBNull mapped to -1, which the test
                                ' below reads as leaving the product's price alone.
                                If Not bDealItem Then
                                    dPrice = CDec(IIf(IsDBNull(dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")), -1, dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")))
                                End If


                                ' The handset commission prefers the country value to the category
                                ' value, and a missing category value counts as 0.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission")) Then
                                    dCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")))
                                Else
                                    dCommission = CDec(drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission"))
                                End If

                                ' Example: a matrix price of 199.00 sets pPrice to 199.00. A
                                ' DBNull price became -1 above, so the product keeps its current
                                ' price.
                                If dPrice <> -1 Then
                                    _Product.pPrice = dPrice
                                End If
                                ' The handset Tag is stored again, so it holds the product as
                                ' re-priced.
                                cmbPhoneSearch.Tag = _Product

                                ' The tariff commission handed to AddProduct follows this order:
                                ' the pair's value, else the tariff's country value, else its
                                ' category value, else 0. It replaces the handset value found just
                                ' above. Example: pair DBNull and country 12.50 give 12.50, while
                                ' a pair value of 15.00 gives 15.00 whatever the others hold.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")) Then
                                        dCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")))
                                    Else
                                        dCommission = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission"))
                                    End If
                                Else
                                    dCommission = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission"))
                                End If

                                ' The non-staff commission goes through the same levels, keyed on
                                ' the null tests of the main commission columns. At the category
                                ' level it is 0 when either the category commission or the
                                ' category non-staff commission is DBNull.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")) Then
                                        NonSaleStaffCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")) OrElse IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryNonStaffCommission")), 0, drHandsetTariffPriceCommissionCashBack("TariffCategoryNonStaffCommission")))
                                    Else
                                        NonSaleStaffCommission = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryNonStaffCommission"))
                                    End If
                                Else
                                    NonSaleStaffCommission = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffNonStaffCommission"))
                                End If

                                ' The commission for GP has only two levels, the pair and then the
                                ' country value, and falls back to 0 without looking at the
                                ' category.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommissionForGP")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommissionForGP")) Then
                                        dCommissionForGP = 0
                                    Else
                                        dCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryCommissionForGP"))
                                    End If
                                Else
                                    dCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommissionForGP"))
                                End If

                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommissionForGP")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommissionForGP")) Then
                                        dNonsaleStaffCommissionForGP = 0
                                    Else
                                        dNonsaleStaffCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryNonSaleStaffCommissionForGP"))
                                    End If
                                Else
                                    dNonsaleStaffCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffNonSaleStaffCommissionForGP"))
                                End If


                                ' Matrix cashback applies only outside deals, with DBNull becoming
                                ' -1. A deal item keeps the cashback argument.
                                If Not bDealItem Then
                                    dCashBack = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")), -1, drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")))
                                End If

                                ' AddProduct rebuilds the selected tariff with the commissions and
                                ' cashback worked out above. The result replaces the tariff
                                ' combo's Tag, so later GP figures use the pair's values.
                                _Product = AddProduct(CType(cmbTariffSearch.Tag, Product).pProductID, iServiceProviderID, dCommission, 0, dCashBack, bDealItem, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)

                                cmbTariffSearch.Tag = _Product
                            End If
                        End If
                    End If
                    ' GP is recalculated after every handset, whether or not it was re-priced.
                    CalculateGP()

                Else ' if not handset
                    ' Product type 5 fills the SIM side. A product of any other type goes straight
                    ' on to the tariff filter below.
                    If _Product.pProductTypeID = 5 Then
                        If bIsEditConnection = True Then
                            _Product.pCost = dCost
                        End If

                        ' The SIM Tag and its name are what later GP and display code read for the
                        ' chosen SIM.
                        txtSelectedSIM.Tag = _Product
                        strSimCardComponent = _Product.pName

                        ' Format type 2 gives the SIM's serial column and type 3 its phone number
                        ' column. Either may be absent for a product class.
                        strSerialColumnName = GetTrackableColmunName(2, _Product.pProductClassID)
                        strPhoneNoColumnName = GetTrackableColmunName(3, _Product.pProductClassID)

                        ' With no column the name is empty, or Nothing, which VB's string
                        ' comparison treats as empty. In that case strSerialNo keeps its earlier
                        ' value.
                        If strSerialColumnName <> "" Then
                            strSerialNo = _Product.pTrackableFormatNumber(strSerialColumnName).ToString
                        End If

                        ' Both phone boxes get the SIM's number, so the number and its
                        ' confirmation start out equal. Unlike the scan paths, this overwrites any
                        ' text already there.
                        If strPhoneNoColumnName > "" Then
                            txtPhoneNo.Text = _Product.pTrackableFormatNumber(strPhoneNoColumnName).ToString
                            txtRePhoneNo.Text = _Product.pTrackableFormatNumber(strPhoneNoColumnName).ToString
                        End If

                        CalculateGP()

                    End If

                End If


                ' When products are loaded and the tariff combo has nothing chosen (SelectedValue
                ' -1), the tariff list is filtered again by FilterTariffsByConnectionDefintions,
                ' fed with RemoveTariffRestriction's result for dtProduct.
                If Not dtProduct Is Nothing Then
                    If dtProduct.Rows.Count > 0 Then
                        If cmbTariffSearch.SelectedValue = -1 Then
                            FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                        End If
                    End If
                End If

            Next

            ' SetAutomateStyle runs once after all IDs, and only when the connection is not being
            ' edited.
            If Not bIsEditConnection Then
                SetAutomateStyle()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps a product class and a format type to the dtTrackableItem column that holds that format.
    ''' dtProductClassTracking gives the class's TrackableFormatID for the type. The column must be
    ''' named "Format" plus that ID and carry the same TrackableFormatTypeID in its extended
    ''' properties. Example: class 7 and type 3 with a tracking row of format ID 12 give "Format12"
    ''' when that column is tagged with type 3. Only the first tracking row is used.
    ''' </summary>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        Dim drTrackableFormat() As DataRow
        Dim iTrackableFormatID As Integer
        Dim dcTrackableItem As DataColumn
        Try
            drTrackableFormat = Me.dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            If drTrackableFormat.Length > 0 Then
                iTrackableFormatID = drTrackableFormat(0).Item("TrackableFormatID")
            Else
                ' No tracking row means the class records no such format, and callers test for the
                ' empty string.
                Return ""
            End If
            ' If no column passes both tests, the loop ends without a Return and the function
            ' yields Nothing, which VB's = and <> on strings treat like an empty string.
            For Each dcTrackableItem In Me.dtTrackableItem.Columns
                If dcTrackableItem.ExtendedProperties.Contains("TrackableFormatTypeID") Then
                    If (dcTrackableItem.ExtendedProperties.Item("TrackableFormatTypeID") = iTrackableFormatTypeID _
                        AndAlso dcTrackableItem.ColumnName = "Format" & iTrackableFormatID) Then
                        Return dcTrackableItem.ColumnName
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any failure, such as a missing table, is reported as no column.
            Return ""
        End Try
    End Function

    Private Sub ColourProofGridByCheckingProofValidTillDate()
        Try

            ' Runs only once the proof grid is bound to data.
            If dgvProof.DataSource IsNot Nothing Then
                ' Sorting by CreatedDate descending puts the newest proofs first, before the rows
                ' are coloured in their new order.
                dgvProof.Sort(dgvProof.Columns("CreatedDate"), System.ComponentModel.ListSortDirection.Descending)

                For Each eachrow As DataGridViewRow In dgvProof.Rows()
                    ' A proof whose ProofValidTill lies before today turns red and its Select cell
                    ' becomes read-only, so it cannot be ticked. A DBNull date is never treated as
                    ' expired. Example: valid till yesterday turns red; valid till today stays as
                    ' it is.
                    If Not IsDBNull(eachrow.Cells("ProofValidTill").Value) AndAlso CDate(eachrow.Cells("ProofValidTill").Value) < Now.Date Then
                        If CDate(eachrow.Cells("ProofValidTill").Value).Date <> Now.Date Then
                            eachrow.DefaultCellStyle.BackColor = Color.Red
                            eachrow.Cells("Select").ReadOnly = True
                        End If
                    End If


                Next
            End If

        Catch ex As Exception
            ' Errors are shown rather than thrown, so the grid may be left only partly coloured.
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetCreditCheckresults(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo)
        ' Turns the network's credit check answer into screen state: the status list entry,
        ' deposit, credit class notes and credit reference. It also sets mboolCreditCheckSucsess
        ' and mboolWaitResponse, which record whether the check counts as passed and whether an
        ' answer is still awaited. The credit controls are enabled first so they can be filled,
        ' and every branch disables them again.
        EnableDisableCreditControls(True)
        ' The agreement reference shows the vendor transaction ID and is locked. Only the
        ' ErrorCode 3 branch below unlocks it again.
        txtAgreementReferenceNo.Text = strVendorTransactionID
        txtAgreementReferenceNo.ReadOnly = True
        ' Once a check has answered, the number of connections requested can no longer be changed.
        txtNumberOfConnectionsRequired.Enabled = False
        ' The answer's Max MRC fills its read-only box (Finish saves it with the credit check), as a
        ' restored check shows it; any positive threshold hides the N/A marker.
        If result.BusinessObjectList IsNot Nothing AndAlso result.BusinessObjectList.Length > 0 AndAlso result.BusinessObjectList(0) IsNot Nothing Then
            ' Example: a threshold of 45 with currency symbol £ shows "£45.00". A threshold of 0
            ' shows "£0.00" and leaves the N/A marker as it was.
            txtMaxMRC.Text = cSession.CurrencySymbol & result.BusinessObjectList(0).MaxMRCThreshold.ToString("#0.00")
            If result.BusinessObjectList(0).MaxMRCThreshold > 0 Then txtMaxMRCNA.Visible = False
        End If
        Dim dblCreditLimit As Decimal
        ' ErrorCode 1 selects list index 1, counts the check as passed, and copies the credit
        ' class into the notes after clearing them. Its deposit uses thousands separators, so
        ' 1250.5 shows "1,250.50".
        If result.ErrorCode = 1 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 1
            txtNotes.Text = ""
            If Not result.BusinessObjectList(0) Is Nothing Then


                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    lblDeposit.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString("#,##0.00")
                    txtNotes.Text = result.BusinessObjectList(0).CreditCheck.CreditClass
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If


                End If
            End If
            ' Passed and no longer waiting, so the credit check button is switched off and the
            ' check cannot be run again from this screen.
            mboolCreditCheckSucsess = True
            mboolWaitResponse = False
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
        ElseIf result.ErrorCode = 4 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    lblDeposit.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mboolWaitResponse = False
            mboolCreditCheckSucsess = True
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
        ElseIf result.ErrorCode = 5 Then
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 3
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    lblDeposit.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mboolWaitResponse = False
            mboolCreditCheckSucsess = True
            EnableDisableCreditControls(False)
            btnCreditCheck.Enabled = False
        ElseIf result.ErrorCode = 6 Then 'pending
            ' mCommon.gbAbortPregressThread is set True here and in every later branch, but never
            ' for codes 1, 4 and 5.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            ' ErrorCodes 6 and 7 select list index 2 and set mboolWaitResponse True while still
            ' counting the check as passed, so the screen records an answer still to come.
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    lblDeposit.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True
        ElseIf result.ErrorCode = 7 Then
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 2
            mboolWaitResponse = True
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = True
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    lblDeposit.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True
        ElseIf result.ErrorCode = 3 Then
            ' ErrorCode 3 selects index 4, fails the check, clears mstrNetworkSaleID and unlocks
            ' the agreement reference for typing. The deposit and reference boxes keep their
            ' earlier text.
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 4
            mboolWaitResponse = False
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            mstrNetworkSaleID = ""
            mCommon.gbAbortPregressThread = True
            txtAgreementReferenceNo.ReadOnly = False
        Else
            ' Any other code selects index 5, fails the check and sets mboolWaitResponse True,
            ' while still showing any deposit and reference the answer carries.
            mCommon.gbAbortPregressThread = True
            cmbCreditStatus.Enabled = True
            cmbCreditStatus.SelectedIndex = 5
            mboolWaitResponse = True
            Call EnableDisableCreditControls(False)
            mboolCreditCheckSucsess = False
            If Not result.BusinessObjectList(0) Is Nothing Then
                If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                    lblDeposit.Text = result.BusinessObjectList(0).CreditCheck.DepositAmount.ToString
                    If Not result.BusinessObjectList(0).CreditCheck.CreditReference Is Nothing Then
                        txtCreditReference.Text = result.BusinessObjectList(0).CreditCheck.CreditReference.ToString
                    End If
                End If
            End If
            mCommon.gbAbortPregressThread = True
        End If
    End Sub

    Private Function SaveNetworkIntegCreditCheck(ByVal result As Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfContractInfo, ByVal NetworkIntegCreditCheckID As Integer, Optional ByVal iCheckedCustomerID As Integer = -1, Optional ByVal sPhoneNumber As String = "") As Integer
        ' Builds a one-row data set shaped as tblNetworkIntegCreditCheck and returns whatever
        ' NetworkIntegrationCreditCheckSave returns for it. On an exception the message is shown
        ' and the function ends without a Return, so the caller gets 0.
        Try

            Dim ds As New DataSet
            ds.Tables.Add(New DataTable("tblNetworkIntegCreditCheck"))

            Dim dcNetworkIntegCreditCheckID As New DataColumn
            dcNetworkIntegCreditCheckID = New DataColumn("NetworkIntegCreditCheckID")
            dcNetworkIntegCreditCheckID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcNetworkIntegCreditCheckID)


            Dim dcCustomerID As New DataColumn
            dcCustomerID = New DataColumn("CustomerID")
            dcCustomerID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcCustomerID)

            Dim dcNetworkID As New DataColumn
            dcNetworkID = New DataColumn("NetworkID")
            dcNetworkID.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcNetworkID)

            Dim dcNetworkVendorTransactionID As New DataColumn
            dcNetworkVendorTransactionID = New DataColumn("NetworkVendorTransactionID")
            dcNetworkVendorTransactionID.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcNetworkVendorTransactionID)

            Dim dcStatus As New DataColumn
            dcStatus = New DataColumn("Status")
            dcStatus.DataType = System.Type.GetType("System.Int32")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcStatus)

            Dim dcCreditClass As New DataColumn
            dcCreditClass = New DataColumn("CreditClass")
            dcCreditClass.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcCreditClass)

            Dim dcDepositAmount As New DataColumn
            dcDepositAmount = New DataColumn("DepositAmount")
            dcDepositAmount.DataType = System.Type.GetType("System.Decimal")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcDepositAmount)
            Dim dcLastUpdatedBy As New DataColumn
            dcLastUpdatedBy = New DataColumn("LastUpdatedBy")
            dcLastUpdatedBy.DataType = System.Type.GetType("System.Int32")


            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcLastUpdatedBy)
            Dim dcConnectionsRequested As New DataColumn
            dcConnectionsRequested = New DataColumn("ConnectionsRequested")
            dcConnectionsRequested.DataType = System.Type.GetType("System.Int32")


            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcConnectionsRequested)

            Dim dcProofID As New DataColumn
            dcProofID = New DataColumn("ProofID")
            dcProofID.DataType = System.Type.GetType("System.String")

            ds.Tables("tblNetworkIntegCreditCheck").Columns.Add(dcProofID)

            Dim dr As DataRow
            dr = ds.Tables(0).NewRow

            ' The ID passed in is written unchanged. The same call serves every check the form
            ' saves.
            dr("NetworkIntegCreditCheckID") = NetworkIntegCreditCheckID
            ' The checks that name the customer and number they ran for store those; the others
            ' store the wizard's customer.
            dr("CustomerID") = If(iCheckedCustomerID > 0, iCheckedCustomerID, iCustomerID)
            ' The network column always receives the form's network ID constant, whichever network
            ' the other fields describe.
            dr("NetworkID") = EE_NETWORK_ID
            ' The transaction ID and status come from the first business object, and
            ' ConnectionStatus is stored as its integer value.
            dr("NetworkVendorTransactionID") = result.BusinessObjectList(0).ExternalTransactionID
            dr("Status") = CInt(result.BusinessObjectList(0).ConnectionStatus)
            ' Without a CreditCheck block, the credit class and deposit stay DBNull in the row.
            If Not result.BusinessObjectList(0).CreditCheck Is Nothing Then
                dr("CreditClass") = result.BusinessObjectList(0).CreditCheck.CreditClass
                dr("DepositAmount") = result.BusinessObjectList(0).CreditCheck.DepositAmount
            End If
            dr("LastUpdatedBy") = cSession.LogedInEmployeeID
            ' An empty box counts as 0 connections. Text that is not a whole number makes
            ' Integer.Parse throw, and the catch then returns 0 without saving.
            Dim intCount As Integer = Integer.Parse(IIf(txtNumberOfConnectionsRequired.Text.Trim() = "", 0, txtNumberOfConnectionsRequired.Text))
            dr("ConnectionsRequested") = intCount
            Dim strProofID As String = ""
            ' Each proof appends ",ID|type", so the string starts with a comma. Example: proof 17
            ' of type 1 and proof 22 of type 2 give ",17|1,22|2". With no proofs, ProofID stays
            ' DBNull.
            If Not result Is Nothing AndAlso Not result.BusinessObjectList Is Nothing AndAlso result.BusinessObjectList.Length > 0 AndAlso Not result.BusinessObjectList(0).Applicant Is Nothing AndAlso Not result.BusinessObjectList(0).Applicant.Proofs Is Nothing AndAlso result.BusinessObjectList(0).Applicant.Proofs.Length > 0 Then
                For Each prf As CustomerProof In result.BusinessObjectList(0).Applicant.Proofs
                    strProofID = strProofID & "," & prf.ProofID & "|" & prf.ProofType
                Next
                dr("ProofID") = strProofID
            End If
            ' The PhoneNumber column is added only when a number is given, so the saved row has
            ' one column more for checks that name their number.
            If sPhoneNumber <> "" Then
                ds.Tables(0).Columns.Add("PhoneNumber", GetType(String))
                dr("PhoneNumber") = sPhoneNumber
            End If
            ds.Tables(0).Rows.Add(dr)
            Return oWS.NetworkIntegrationCreditCheckSave(ds, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' It displays trackable items on GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplaySelectedDeviceTrackables()
        ' Example: IMEI 111 and PIN 222 show "IMEI: 111, Other: 222". A Nothing string counts as
        ' empty in VB's <> test and is skipped like an empty one.
        Try
            Dim sb As New StringBuilder
            If strIMEI <> String.Empty Then sb.Append("IMEI: " + strIMEI)
            If strPINNo <> String.Empty Then sb.Append(", Other: " + strPINNo)
            txtSelectedDevice.Text = sb.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' It displays trackable items on GUI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplaySelectedSIMTrackables()
        ' Example: serial 900 and SIM phone number 070 show "SIM: 900, (Phone No. on SIM): 070".
        ' The box is rebuilt from the form's strings each call, not appended to.
        Try
            Dim sb As New StringBuilder
            If strSerialNo <> String.Empty Then sb.Append("SIM: " + strSerialNo)
            If strPhoneNoSimCard <> String.Empty Then sb.Append(", (Phone No. on SIM): " + strPhoneNoSimCard)
            txtSelectedSIM.Text = sb.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' This function calls server to get the SIM Productdetails on entering SIM serial no manually  
    ''' </summary>
    ''' <returns>True - SIM details fetched</returns>
    ''' <remarks></remarks>
    Private Function PopulateSimDetails(Optional ByVal bDealItem As Boolean = False, Optional ByVal dPrice As Decimal = 0.0D, Optional ByVal bVarifyUserRights As Boolean = True) As Boolean
        Try
            ' A blank serial is taken from the scan box first. A serial that is Nothing is passed
            ' on unchanged.
            If strSerialNo IsNot Nothing AndAlso strSerialNo.Trim = "" Then strSerialNo = txtScanSerial.Text
            ' Searches format type 2 without the connection definition test. bVarifyUserRights
            ' becomes ScanTrackableItem's bEnableUserRightValidation, so False skips the stock age
            ' right check.
            Dim p As Product = Me.ScanTrackableItem(strSerialNo, 2, False, bVarifyUserRights, "")
            If p.pProductID > 0 Then
                ' For a deal item, cashback is zeroed and the deal price replaces the product's
                ' price. The colon keeps both statements on the single-line If, so both depend on
                ' bDealItem.
                If bDealItem = True Then p.pCashBack = 0 : p.pPrice = dPrice
                txtSelectedSIM.Tag = p
                strSimCardComponent = p.pName
                ' GP is recalculated as soon as the SIM Tag changes.
                Me.CalculateGP()
                Dim strPhoneNoColumn As String = ""
                strPhoneNoColumn = GetTrackableColmunName(3, p.pProductClassID)
                If strPhoneNoColumn.Trim() <> "" Then
                    ' A DBNull phone number becomes an empty string. With no phone column,
                    ' strPhoneNoSimCard keeps its earlier value.
                    strPhoneNoSimCard = IIf(IsDBNull(p.pTrackableFormatNumber(strPhoneNoColumn)), "", p.pTrackableFormatNumber(strPhoneNoColumn))
                End If
                ' The phone boxes are filled only when the first is empty, so a number the user
                ' already typed is kept.
                If txtPhoneNo.Text.Trim() = "" Then
                    txtPhoneNo.Text = strPhoneNoSimCard
                    txtRePhoneNo.Text = strPhoneNoSimCard
                End If
                Return True
            Else
                ' When nothing is found, the SIM Tag, the SIM combo and the serial are all
                ' cleared, so no earlier SIM stays selected.
                txtSelectedSIM.Tag = Nothing
                cmbSIM.SelectedValue = -1
                strSerialNo = ""
                Return False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get Supplier for a commissionable product
    ''' </summary>
    ''' <param name="iProductID">ProductID for which commission has to be calculated</param>
    ''' <param name="dCommission">Commission value of the product</param>
    ''' <returns>SupplierID of the product </returns>
    ''' <remarks></remarks>
    Private Function GetSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0.0, Optional ByVal NonSaleStaffCommission As Decimal = 0.0) As Integer
        Try
            ' Reads the commission provider from this connection's component row for the product.
            ' dCommission is ByRef, so the caller receives the row's commission. The result is -1
            ' when the product is not in the connection and 0 when the lookup throws, for example
            ' on a DBNull the CDec or CInt calls cannot convert.
            Dim drSupplier() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID & " and ConnectionID=" & iConnectionID)
            If drSupplier.Length > 0 Then
                dCommission = CDec(drSupplier(0)("Commission"))
                NonSaleStaffCommission = CDec(drSupplier(0)("TotalNonSaleStaffCommission"))
                Return CInt(drSupplier(0)("CommissionProviderID"))
            End If
            Return -1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub OnSerialNoScan()
        Try
            Dim strMemoryLostMessage As String = String.Empty
            ' The scanned text is tried through ScanIMEI, then ScanSIM, then ScanSerialNumbers,
            ' and the first that files an item ends the chain. ScanSIM and ScanSerialNumbers
            ' search the same format type; ScanSIM also keeps the text in strSerialNo.
            If ScanIMEI(strMemoryLostMessage) = False Then
                If ScanSIM(strMemoryLostMessage) = False Then
                    If ScanSerialNumbers(strMemoryLostMessage) = False Then
                        ' A reason any scan left in strMemoryLostMessage, such as the item not
                        ' fitting this connection, is shown in place of the generic not-found
                        ' text. The scan box keeps its text so it can be corrected.
                        If String.IsNullOrEmpty(strMemoryLostMessage) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "salestar connect")
                        Else
                            mCommon.MsgBox(strMemoryLostMessage, MsgBoxStyle.Information, "salestar connect")
                        End If
                        Exit Sub
                    End If
                End If
            End If
            ' Cleared only after one of the scans succeeded.
            txtScanSerial.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ScanInBarCode(ByVal sValue As String)
        Try
            Dim dr() As DataRow
            Dim drProduct() As DataRow
            Dim iProductClassID As Integer
            Dim strProduct As String
            Dim dr1() As DataRow
            Dim iProductID As Integer
            ' A code is looked up first as a barcode in dtProductBarcode, then as a product code
            ' in dtProduct. Single quotes are doubled for the Select filter, so O'Neil is searched
            ' as 'O''Neil'. With no barcode table, dr stays Nothing and the product code search
            ' runs.
            If dtProductBarcode IsNot Nothing AndAlso dtProductBarcode.Rows.Count > 0 Then
                dr = dtProductBarcode.Select("Barcode = '" & Replace(sValue, "'", "''") & "'")
            End If
            If dr Is Nothing OrElse dr.Length = 0 Then
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                    dr = dtProduct.Select("ProductCode = '" & Replace(sValue, "'", "''") & "'")
                End If
            End If

            If dr IsNot Nothing AndAlso dr.Length <> 0 Then
                ' The product ID from either table leads to the product row, its class and the
                ' class's product type. A product missing from dtProduct makes drProduct(0) throw,
                ' and the outer catch passes the exception to the caller.
                iProductID = dr(0).Item("ProductID")
                drProduct = dtProduct.Select("ProductID=" & iProductID)
                iProductClassID = drProduct(0).Item("ProductClassID")
                strProduct = drProduct(0).Item("ProductCode") & " - " & drProduct(0).Item("Name")
                dr1 = dtProductClass.Select("ProductClassID=" & iProductClassID)
                If dr1.Length > 0 Then
                    ' Only product types 1, 2, 3 and 5 can be scanned in. Any other type, or a
                    ' class without a row, is refused with a message.
                    If dr1(0).Item("ProductTypeID") <> 1 And dr1(0).Item("ProductTypeID") <> 2 And dr1(0).Item("ProductTypeID") <> 3 And dr1(0).Item("ProductTypeID") <> 5 Then
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                Else
                    mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If

                ' Type 1 selects the phone combo and runs Handsetselect; types 2 and 3 select the
                ' tariff combo and run TariffSelect; type 5 selects the SIM combo and runs
                ' SelectSim. Each SelectedValue assignment sits in its own Try, so a failure there
                ' becomes the invalid-product message, not an exception.
                If dr1(0).Item("ProductTypeID") = 1 Then
                    Try
                        cmbPhoneSearch.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End Try
                    Handsetselect()
                ElseIf dr1(0).Item("ProductTypeID") = 2 Or dr1(0).Item("ProductTypeID") = 3 Then
                    Try
                        cmbTariffSearch.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End Try
                    TariffSelect()
                ElseIf dr1(0).Item("ProductTypeID") = 5 Then
                    Try
                        cmbSIM.SelectedValue = iProductID
                    Catch ex As Exception
                        mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End Try
                    SelectSim()
                End If
            Else
                mCommon.MsgBox("This is not a valid product.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The product code box is cleared only when the product was filed. Every message path
            ' exits first and keeps the text.
            txtSacnProductCode.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CreateHTML()
        Dim xmls As String
        Dim xslt As String
        Dim trans As XslCompiledTransform
        Dim xrs As Object
        Try
            ' The customer's data comes as XML from CreateCustomerXML and is turned into HTML by
            ' the stylesheet from CreateCustomerXSLT. The result goes both to strBrowserText and
            ' to the browser control. A failure in either step is shown with the full exception
            ' text and leaves the browser as it was.
            xmls = CreateCustomerXML()
            xslt = CreateCustomerXSLT()
            '*** Build Transform ***
            trans = New System.Xml.Xsl.XslCompiledTransform()
            ' The stylesheet is read from its string through an XmlReader and compiled anew on
            ' every call.
            xrs = System.Xml.XmlReader.Create(New StringReader(xslt))
            trans.Load(xrs)

            '*** Build target XmlReader - This is the source XML to be transformed *** 

            Using output = New System.IO.StringWriter()

                ' The transform writes into the StringWriter, whose text is the finished HTML
                ' page.
                Dim xr = System.Xml.XmlReader.Create(New StringReader(xmls))
                trans.Transform(xr, Nothing, output)

                Dim op As String = output.ToString()
                strBrowserText = op.ToString()
                wbCustomerVIew.DocumentText = op.ToString()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The sale order the connection belongs to (as the MVNO wizard holds it).</summary>
    Public Property SaleOrderID() As Integer
        Get
            Return iSaleOrderID
        End Get
        Set(ByVal value As Integer)
            iSaleOrderID = value
        End Set
    End Property

    ''' <summary>
    ''' The VAT rate (per cent) the network's prices are shown with: the session's rate, which
    ''' sign-in loads from the VAT rule (mCommon.2).
    ''' </summary>
    Private ReadOnly Property GenaricVatRate() As Decimal
        Get
            Return cSession.TaxRate
        End Get
    End Property

    ''' <summary>
    ''' Puts the services grid's shown columns in reading order: tick, code, description, type,
    ''' prices, then the booster/optional/enabled flags.
    ''' </summary>
    Private Sub SetServiceGrirdColumnOrder()
        ' Example: with all columns present, "Selected" gets display index 0 and "IsEnabledShow"
        ' gets 9. If "TypeDescription" is missing, "Rate" gets 3 instead of 4, since the index
        ' grows only for columns found. Columns not named here are not set by this method.
        Dim sOrder() As String = {"Selected", "Code", "Name", "TypeDescription", "Rate", "OnOffCost", "DepositAmount", "IsFreeBoosterShow", "IsOptionalShow", "IsEnabledShow"}
        Dim iIndex As Integer = 0
        For Each sColumn As String In sOrder
            If dgvServices.Columns.Contains(sColumn) Then
                dgvServices.Columns(sColumn).DisplayIndex = iIndex
                iIndex += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Colours the services grid again after its rows changed, as the view mode does when the list
    ''' loads: services the system has no mapping for dark gray, services that are always on (or can
    ''' never be chosen) silver and read only.
    ''' </summary>
    Private Sub ColourServicesGrid()
        ' Example: an optional service of type "S" marked IsToBeEnabled with rate 0 and deposit 0
        ' turns silver and read-only; the same service with rate 5 keeps the grid's default
        ' colour. Flags are compared as the strings "True" and "False", and Val reads an empty
        ' string as 0.
        For Each dgvr As DataGridViewRow In dgvServices.Rows
            ' A service with NotExist True is only coloured gray and stays editable. Every tested
            ' cell must hold a value, since ToString is called on it directly.
            If dgvr.Cells("NotExist").Value.ToString = "True" Then
                dgvr.DefaultCellStyle.BackColor = Drawing.Color.Gray
            ElseIf (dgvr.Cells("IsOptional").Value.ToString = "False") _
                OrElse (dgvr.Cells("Type").Value.ToString = "S" AndAlso dgvr.Cells("IsToBeEnabled").Value.ToString = "True" AndAlso dgvr.Cells("IsOptional").Value.ToString = "True" AndAlso Val(dgvr.Cells("DepositAmount").Value) = 0 AndAlso Val(dgvr.Cells("Rate").Value) = 0) _
                OrElse (dgvr.Cells("Type").Value.ToString = "F" AndAlso dgvr.Cells("IsToBeEnabled").Value.ToString = "True" AndAlso dgvr.Cells("IsOptional").Value.ToString = "True" AndAlso Val(dgvr.Cells("DepositAmount").Value) = 0 AndAlso Val(dgvr.Cells("Rate").Value) = 0) _
                OrElse (dgvr.Cells("Type").Value.ToString = "F" AndAlso dgvr.Cells("IsToBeEnabled").Value.ToString = "False" AndAlso dgvr.Cells("IsOptional").Value.ToString = "True") Then
                dgvr.DefaultCellStyle.BackColor = Drawing.Color.Silver
                dgvr.ReadOnly = True
            Else
                ' Any other row takes the grid's default colour, so a row that no longer matches
                ' loses an earlier gray or silver.
                dgvr.DefaultCellStyle.BackColor = dgvServices.DefaultCellStyle.BackColor
            End If
        Next
    End Sub

    ''' <summary>
    ''' The captions that follow the kind of connection: the existing network's label reads as the
    ''' migration, porting or upgrade it is for.
    ''' </summary>
    Private Sub SetDisplayCaptions()
        ' Only migration, new and upgrade have captions. Any other type, such as prepay, leaves
        ' the label's text as it was.
        Select Case tConnectionType
            Case ConnectionTypes.MIGRATE
                lblUpgradeType.Text = "Migration Type :"
            Case ConnectionTypes.NEW_
                lblUpgradeType.Text = "Existing Network :"
            Case ConnectionTypes.UPGRADE
                lblUpgradeType.Text = "Upgrade Type :"
        End Select
    End Sub

    ''' <summary>The customer view's HTML, shown once the browser control is ready.</summary>
    Dim strBrowserText As String = ""

    Private Function ScanTrackableItem(ByVal sValue As String, ByVal iTrackableFormatTypeID As Integer, Optional ByVal bCheckWithConnectionDefinition As Boolean = False, Optional ByVal bEnableUserRightValidation As Boolean = True, Optional ByRef strValMsg As String = "") As Product
        Try
            Dim drSelect() As DataRow
            Dim dcChildColumn As DataColumn
            Dim dcParentColumn As DataColumn
            Dim drTrackbleItem As DataRow
            Dim drConnectionDefinitionComponentProductClass() As DataRow

            Dim drProductTrackableItem As Product
            Dim iSupplierID As Integer
            Dim drRelProductTrackableItem As DataRelation
            Dim dsProductTrackableItem As New DataSet
            Dim strTrackableColumnNames() As String
            Dim strColumnName As String
            Dim drProductTrackableItemNew As Product
            Dim iProductClassID As Integer
            Dim iProductTypeID As Integer
            Dim drRestrictID As DataRow
            Dim drRestictIDNames() As DataRow

            ' Finds an item in stock by any column of the format type, then builds its Product
            ' through AddTrackableItem. A product with a non-positive pProductID means not found
            ' to the callers shown here, and strValMsg carries a reason when the item exists but
            ' does not fit the connection. When no column of the format type exists, nothing can
            ' be searched and an empty Product is returned.
            strTrackableColumnNames = GetTrackableColmunNames(iTrackableFormatTypeID)
            If strTrackableColumnNames Is Nothing Then Return New Product

            dcParentColumn = dtProduct.Columns("ProductID")
            dcChildColumn = dtTrackableItem.Columns("ProductID")
            ' The Product_TrackableItem relation links each trackable item to its product in the
            ' session's cached data set, so GetParentRow can reach the product row below. It
            ' exists only for this call, and the Finally block removes it on every exit.
            drRelProductTrackableItem = New DataRelation("Product_TrackableItem", dcParentColumn, dcChildColumn)
            cSession.dsCache.EnforceConstraints = False
            cSession.dsCache.Relations.Add(drRelProductTrackableItem)
            For Each strColumnName In strTrackableColumnNames
                'filter the tracable item table by serial nubmer with sValue ie. scanned serial number
                drSelect = cSession.dsCache.Tables("tblTrackableItem").Select(strColumnName & "='" & Replace(sValue, "'", "''") & "' and ItemStatusID=1")
                If drSelect.Length > 0 Then
                    '''''''A change requested at 19-01-2009. If no stock items warning is issued
                    Dim iStockAge As Integer
                    ' The stock age test applies only when validation is requested, no earlier
                    ' scan on this form has passed it (bVerifiedUserRights), and system setting 98
                    ' exists. Otherwise iStockAge is 0, and the If below, reading the integer as a
                    ' Boolean, skips it.
                    If Not bEnableUserRightValidation OrElse bVerifiedUserRights OrElse cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse
                            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count <= 0 OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length <= 0 Then iStockAge = 0 Else iStockAge = 1

                    If iStockAge Then
                        ' Setting 98's Value is the age limit, and a value of 0 or less turns the
                        ' test off.
                        Dim stock_Age As Integer = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0).Item("Value")
                        If stock_Age > 0 Then
                            Dim item_Age As Integer = 0
                            ' The item age is read from the matched row whose column equals the
                            ' scanned text exactly. With no exact match it stays 0, which never
                            ' exceeds a positive limit.
                            For Each row As DataRow In drSelect
                                If row(strColumnName).ToString = sValue Then
                                    item_Age = row.Item("StockAgeValue")
                                    Exit For
                                End If
                            Next
                            ' Example: a limit of 90 and an item age of 120 ask VerifyUserRight
                            ' for SALES_STOCKAGE_WARNING. If refused, a product with ID -1 is
                            ' returned. If granted, bVerifiedUserRights becomes True and later
                            ' scans skip the test.
                            If item_Age > stock_Age Then
                                Dim bRightsAllowed As Boolean = frmUserRightsValidate.VerifyUserRight((UserRight.SALES_STOCKAGE_WARNING), UserRightAccess.View, cSession.LogedInEmployeeID, True)
                                If Not bRightsAllowed Then
                                    drProductTrackableItem.pProductID = -1
                                    Return drProductTrackableItem
                                Else
                                    bVerifiedUserRights = True
                                End If
                            End If
                        End If
                    End If
                    '''''''A change requested at 19-01-2009. If no stock items warning is issued
                    Exit For
                End If
            Next
            ' After the loop, drSelect holds the last column searched, which is the matching one
            ' whenever the loop left early.
            If drSelect.Length > 0 Then
                ' The item's product class and that class's product type decide which parts of the
                ' connection definition apply.
                iProductClassID = Me.dtProduct.Select("ProductID=" & drSelect(0)("ProductID"))(0).Item("ProductClassID")
                iProductTypeID = Me.dtProductClass.Select("ProductClassID=" & iProductClassID)(0).Item("ProductTypeID")

                ' With a connection definition the item must fit it. With none (ID 0 or less) it
                ' is built directly below.
                If iConnectionDefinitionID > 0 Then
                    drTrackbleItem = drSelect(0).GetParentRow("Product_TrackableItem")
                    drConnectionDefinitionComponentProductClass = Me.dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductClassID=" & drTrackbleItem.Item("ProductClassID"))
                    ' The supplier starts as what GetRestrictedSupplier gives for the item.
                    iSupplierID = Me.GetRestrictedSupplier(drSelect(0).Item("ProductID"), Nothing, drSelect(0).Item("TrackableItemID"), 0)
                    drRestictIDNames = Me.dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)

                    ' If the definition has a component row for this product type with a
                    ' SupplierID, that supplier replaces the one above and must equal the item's
                    ' own supplier. A mismatch ends the function with no return value.
                    If Not (drRestictIDNames Is Nothing OrElse drRestictIDNames.Length <= 0 OrElse Common.IsNullOrEmpty(drRestictIDNames(0))) Then
                        drRestrictID = drRestictIDNames(0)
                        If Not Common.IsNullOrEmpty(drRestrictID.Item("SupplierID")) Then
                            iSupplierID = IIf(Common.IsNullOrEmpty(drRestrictID.Item("SupplierID")), 0, drRestrictID.Item("SupplierID"))
                            If iSupplierID <> drSelect(0).Item("SupplierID") Then
                                Exit Function
                            End If
                        End If
                    End If

                    ' The item's product class must be among the definition's component classes. A
                    ' supplier of 0 then returns Nothing; otherwise the product is built with the
                    ' provider GetCommissionProvider gives.
                    If drConnectionDefinitionComponentProductClass.Length > 0 Then
                        If iSupplierID = 0 Then
                            Return Nothing
                        Else
                            drProductTrackableItem = Me.AddTrackableItem(drSelect(0).Item("TrackableItemID"), GetCommissionProvider(drSelect(0).Item("ProductID"), drSelect(0).Item("TrackableItemID")), -1, -1, -1, -1, -1, -1, -1, -1)
                            Return drProductTrackableItem
                        End If
                    Else
                        ' A class outside the definition leaves this reason for OnSerialNoScan to
                        ' show and falls through to Return Nothing.
                        strValMsg = Calritro.View.Common.mCommon.TranslateText("This item is invalid for this connection", String.Empty)
                    End If
                Else
                    ' Without a definition, the item is built straight away with its commission
                    ' provider.
                    drProductTrackableItemNew = Me.AddTrackableItem(drSelect(0).Item("TrackableItemID"), GetCommissionProvider(drSelect(0).Item("ProductID"), drSelect(0).Item("TrackableItemID")), -1, -1, -1, -1, -1, -1, -1, -1)
                    Return drProductTrackableItemNew
                End If
            Else

            End If
            Return Nothing
        Catch ex As Exception
            ' The exception is shown and the function ends with no return value.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Removing the relation lets the next scan add it again under the same name, since
            ' adding a relation whose name already exists throws.
            If cSession.dsCache.Relations.Contains("Product_TrackableItem") Then
                cSession.dsCache.Relations.Remove("Product_TrackableItem")
            End If
        End Try
    End Function

    Private Function ScanIMEI(Optional ByRef strValMsg As String = "") As Boolean
        Dim drProduct As Product
        drProduct = New Product
        Try
            ' Searches the IMEI format. A product of type 1 goes to PopulateHandsetScandetails and
            ' any other to PopulateSimScandetails. When nothing is found the function ends without
            ' a Return and gives False, which moves OnSerialNoScan on to the next scan.
            drProduct = ScanTrackableItem(txtScanSerial.Text.Trim, ItemTrackingTypesEnum.IMEI, False, True, strValMsg)
            If drProduct.pProductID > 0 Then
                txtScanSerial.Text = ""
                If drProduct.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(drProduct)
                Else
                    Return PopulateSimScandetails(drProduct)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function ScanSIM(Optional ByRef strValMsg As String = "") As Boolean
        Dim drProduct As Product
        Try
            ' Uses the same format type as ScanSerialNumbers, but keeps the scanned text in
            ' strSerialNo and leaves the scan box for OnSerialNoScan to clear.
            drProduct = ScanTrackableItem(txtScanSerial.Text.Trim, ItemTrackingTypesEnum.MakeModelSerialNo, False, True, strValMsg)
            If drProduct.pProductID > 0 Then
                strSerialNo = txtScanSerial.Text
                If drProduct.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(drProduct)
                Else
                    Return PopulateSimScandetails(drProduct)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function ScanSerialNumbers(Optional ByRef strValMsg As String = "") As Boolean
        Dim drProduct As Product
        drProduct = New Product
        Try
            ' Reached only after ScanSIM found nothing. It clears the scan box itself before
            ' filing a found item.
            drProduct = ScanTrackableItem(txtScanSerial.Text.Trim, ItemTrackingTypesEnum.MakeModelSerialNo, False, True, strValMsg)
            If drProduct.pProductID > 0 Then
                txtScanSerial.Text = ""
                If drProduct.pProductTypeID = 1 Then
                    Return PopulateHandsetScandetails(drProduct)
                Else
                    Return PopulateSimScandetails(drProduct)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function CreateCustomerXSLT() As String
        Try

            Dim cust As String
            ' The stylesheet matches the document root and lays the customer out as an HTML table.
            ' First comes a bold coloured name from Root/CardDetails/Name, then two half-width
            ' floating boxes: the current address with its duration, and the email as a mailto
            ' link with the land line. A second row holds the previous address with bank details,
            ' and date of birth, marital, residential and employment details. Each field prints
            ' only when not empty. Example: Years 2 with Months empty prints "(Duration: 2Years
            ' )".
            cust = "<?xml version=""1.0""?>" & vbCrLf & _
                    "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"">" & vbCrLf & _
                    "<xsl:template match=""/"">" & vbCrLf & _
                    "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & _
                    "<head>" & vbCrLf & _
                    "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""/>" & vbCrLf & _
                    "<title>Untitled Document</title>" & vbCrLf & _
                    "<style type=""text/css"">" & _
                    "div.box" & vbCrLf & _
                    "{" & vbCrLf & _
                    "box-sizing:border-box;" & vbCrLf & _
                    "-moz-box-sizing:border-box; /* Firefox */" & vbCrLf & _
                    "-webkit-box-sizing:border-box; /* Safari */" & vbCrLf & _
                    "width:50%;" & vbCrLf & _
                    "float:left;" & vbCrLf & _
                    "}" & _
                    "</style>" & vbCrLf & _
                    "</head>" & vbCrLf & _
                    "<body>" & vbCrLf & _
                     "<table width=""100%"" border=""0"">" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                        "<td width=""99%"">" & vbCrLf & _
                        "<font color=""#5871C5"" size=""4"">" & vbCrLf & _
                        "<b>" & vbCrLf & _
                         "<xsl:if test=""Root/CardDetails/Name/Title != ''"">" & vbCrLf & _
                            "<xsl:value-of select=""Root/CardDetails/Name/Title""/>.<xsl:text> </xsl:text></xsl:if>" & vbCrLf & _
                                "<xsl:if test=""Root/CardDetails/Name/FirstName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/CardDetails/Name/FirstName""/>" & vbCrLf & _
                                    "<xsl:text> </xsl:text>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "<xsl:if test=""Root/CardDetails/Name/LastName !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/CardDetails/Name/LastName""/>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                        "</b>" & vbCrLf & _
                        "</font>" & vbCrLf & _
                        "</td>" & vbCrLf & _
                        "<td width=""1%""></td>" & vbCrLf & _
                      "</tr>" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & vbCrLf & _
                         "<div class=""container"">" & vbCrLf & _
                            "<div class=""box"">" & vbCrLf & _
                                "<font size=""2"">" & vbCrLf & _
                                    "<!--Current Address-->" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/HouseName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/HouseName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                              "<xsl:if test=""Root/Address/Current/HouseNumber != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/HouseNumber""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                            "<xsl:if test=""Root/Address/Current/Flat !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/Flat""/>" & vbCrLf & _
                                   "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Current/SubStreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/SubStreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                             "<xsl:if test=""Root/Address/Current/StreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/StreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                           "<xsl:if test=""Root/Address/Current/City !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/City""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/County !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/County""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                   "<xsl:if test=""Root/Address/Current/PostCode !=''"">" & vbCrLf & _
                                   "<xsl:value-of select=""Root/Address/Current/PostCode""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                   "<xsl:if test=""Root/Address/Current/Country !=''"">" & vbCrLf & _
                               "<xsl:value-of select=""Root/Address/Current/Country""/>" & vbCrLf & _
            "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/@Years != '' or Root/Address/Current/@Months != ''"">" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">" & vbCrLf & _
                                    "<xsl:text>(Duration: </xsl:text>" & vbCrLf & _
                                        "<xsl:if test=""Root/Address/Current/@Years != ''"">" & vbCrLf & _
                                        "<xsl:value-of select=""Root/Address/Current/@Years""/>" & vbCrLf & _
                                        "<xsl:text>Years </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/@Months != ''"">" & vbCrLf & _
                                        "<xsl:value-of select=""Root/Address/Current/@Months""/>" & vbCrLf & _
                                        "<xsl:text>Months </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/@Years != '' or Root/Address/Current/@Months != ''"">" & vbCrLf & _
                                    "<xsl:text>)</xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "</font>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "</font>" & vbCrLf & _
                            "</div>" & vbCrLf & _
                            "<div class=""box"">" & vbCrLf & _
                                "<font size=""2"">" & vbCrLf & _
                                    "<xsl:if test=""Root/CardDetails/Email != ''"">" & vbCrLf & _
                                    "<xsl:variable name=""email"" select=""Root/CardDetails/Email""/>" & vbCrLf & _
                                    "<xsl:text disable-output-escaping=""yes"">" & vbCrLf & _
                                    "&lt;a href= &quot;mailto:</xsl:text><xsl:value-of select=""$email""/><xsl:text disable-output-escaping=""yes"">&quot;></xsl:text><xsl:value-of select=""$email""/>" & vbCrLf & _
                                    "<xsl:text disable-output-escaping=""yes"">&lt;/a>" & vbCrLf & _
                                    "</xsl:text>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/CardDetails/Phone != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/CardDetails/Phone""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Land Line)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                "</font>" & vbCrLf & _
                            "</div>" & vbCrLf & _
                        "</div>" & vbCrLf & _
                        "<br/>" & vbCrLf & _
                        "</td>" & vbCrLf & _
                      "</tr>" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                      "</tr>" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & vbCrLf & _
                        "<div class=""container"">" & vbCrLf & _
                          "<xsl:if test=""Root/Address/Previous1/PostCode != '' or Root/Address/Previous1/HouseName != '' or Root/Address/Previous1/HouseNumber != '' or Root/Address/Previous1/Flat != '' or Root/Address/Previous1/SubStreetName != '' or Root/Address/Previous1/StreetName != '' or Root/Address/Previous1/City != '' or Root/Address/Previous1/County != '' or Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != '' or Root/Bank/@Months != '' or Root/Bank/@Years != '' or Root/Bank/SortCode != '' or Root/Bank/AccountNumber != '' or Root/Bank/BankName != '' or Root/Bank/BranchName != '' or Root/Bank/HolderName != '' "">" & vbCrLf & _
                            "<div class=""box"">" & vbCrLf & _
                            "<font size=""2"">" & vbCrLf & _
                                "<xsl:if test=""Root/Address/Previous1/PostCode != '' or Root/Address/Previous1/HouseName != '' or Root/Address/Previous1/HouseNumber != '' or Root/Address/Previous1/Flat != '' or Root/Address/Previous1/SubStreetName != '' or Root/Address/Previous1/StreetName != '' or Root/Address/Previous1/City != '' or Root/Address/Previous1/County != '' or Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                                "<strong>" & vbCrLf & _
                                    "<em>" & vbCrLf & _
                                        "<U>" & vbCrLf & _
                                            "<font color=""#1E3688"">" & vbCrLf & _
                                                "<br/>Previous Address</font>" & vbCrLf & _
                                            "<br/>" & vbCrLf & _
                                        "</U>" & vbCrLf & _
                                    "</em>" & vbCrLf & _
                                "</strong>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Previous1/HouseName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/HouseName""/>" & vbCrLf & _
                                   "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Previous1/HouseNumber != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/HouseNumber""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                            "<xsl:if test=""Root/Address/Previous1/Flat !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/Flat""/>" & vbCrLf & _
                                   "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Previous1/SubStreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/SubStreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                             "<xsl:if test=""Root/Address/Previous1/StreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/StreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                           "<xsl:if test=""Root/Address/Previous1/City !=''"">" & vbCrLf & _
                     "<xsl:value-of select=""Root/Address/Previous1/City""/>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                   "</xsl:if>" & vbCrLf & _
                      "<xsl:if test=""Root/Address/Previous1/County !=''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Address/Previous1/County""/>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                       "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Address/Previous1/PostCode !=''"">" & vbCrLf & _
                        "<xsl:value-of select=""Root/Address/Previous1/PostCode""/>" & vbCrLf & _
                     "<br/>" & vbCrLf & _
                       "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/Country !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/Country""/>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">" & vbCrLf & _
                                    "<xsl:text>(Duration: </xsl:text>" & vbCrLf & _
                                        "<xsl:if test=""Root/Address/Previous1/@Years != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Address/Previous1/@Years""/>" & vbCrLf & _
                      "<xsl:text>Years </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                       "<xsl:value-of select=""Root/Address/Previous1/@Months""/>" & vbCrLf & _
                       "<xsl:text>Months </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                                    "<xsl:text>)</xsl:text>" & vbCrLf & _
                                     "</xsl:if>" & vbCrLf & _
                                      "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                    "<br/>" & vbCrLf & _
                       "</xsl:if>" & vbCrLf & _
                                    "</font>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "<xsl:if test=""Root/Bank/@Months != '' or Root/Bank/@Years != '' or Root/Bank/SortCode != '' or Root/Bank/AccountNumber != '' or Root/Bank/BankName != '' or Root/Bank/BranchName != '' or Root/Bank/HolderName != '' "">" & vbCrLf & _
                                "<br/>" & vbCrLf & _
                                "<strong>" & vbCrLf & _
                                    "<em>" & vbCrLf & _
                                        "<U>" & vbCrLf & _
                                            "<font color=""#1E3688"">Bank Details</font>" & vbCrLf & _
                                        "</U>" & vbCrLf & _
                                    "</em>" & vbCrLf & _
                                "</strong>" & vbCrLf & _
                                "<br/>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "<font color=""Black"">" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/SortCode != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/SortCode""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Sort code)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/AccountNumber != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/AccountNumber""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Account Number)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/BankName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/BankName""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Bank Name)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/BranchName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/BranchName""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Branch Name)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/HolderName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/HolderName""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Holders Name)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/@Years != '' or Root/Bank/@Months != ''"">" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">" & vbCrLf & _
                                    "<xsl:text>(Duration With Bank: </xsl:text>" & vbCrLf & _
                                        "<xsl:if test=""Root/Bank/@Years != ''"">" & vbCrLf & _
                       "<xsl:value-of select=""Root/Bank/@Years""/>" & vbCrLf & _
                       "<xsl:text>Years </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/@Months != ''"">" & vbCrLf & _
                       "<xsl:value-of select=""Root/Bank/@Months""/>" & vbCrLf & _
                       "<xsl:text>Months </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/@Years != '' or Root/Bank/@Months != ''"">" & vbCrLf & _
                                    "<xsl:text>)</xsl:text>" & vbCrLf & _
                                     "</xsl:if>" & vbCrLf & _
                      "</font>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                      "</font>" & vbCrLf & _
                    "</font>" & vbCrLf & _
                            "</div>" & vbCrLf & _
                          "</xsl:if>" & vbCrLf & _
                          "<xsl:if test=""Root/Other/DOB != '' or Root/Other/MaritalStatus != '' or Root/Other/ResidentialStatus != '' or Root/Other/Employment/EmploymentType != '' or Root/Other/Employment/EmploymentStatus != '' "">" & vbCrLf & _
                "<div class=""box"">" & vbCrLf & _
                "<font size=""2"">" & vbCrLf & _
                "<p>" & vbCrLf & _
                   "<strong>" & vbCrLf & _
                     "<em>" & vbCrLf & _
                      "<U>" & vbCrLf & _
                        "<font color=""#1E3688"">" & vbCrLf & _
                            "<br/>Other Info</font>" & vbCrLf & _
                         "</U>" & vbCrLf & _
                         "</em>" & vbCrLf & _
                     "</strong>" & vbCrLf & _
                     "<br/>" & vbCrLf & _
                    "<xsl:if test=""Root/Other/DOB != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/DOB""/>" & vbCrLf & _
                      "<font size=""1.5"" color=""#2E76F2"">(Date of Birth)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Other/MaritalStatus != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/MaritalStatus""/>" & vbCrLf & _
                     "<font size=""1.5"" color=""#2E76F2"">(Marital Status)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Other/ResidentialStatus != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/ResidentialStatus""/>" & vbCrLf & _
                      "<font size=""1.5"" color=""#2E76F2"">(Residential Status)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Other/Employment/EmploymentType != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/Employment/EmploymentType""/>" & vbCrLf & _
                      "<font size=""1.5"" color=""#2E76F2"">(Employment Type)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                     "</xsl:if>" & vbCrLf & _
                        "<xsl:if test=""Root/Other/Employment/EmploymentStatus != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/Employment/EmploymentStatus""/>" & vbCrLf & _
                       "<font size=""1.5"" color=""#2E76F2"">(Employment Status)</font>" & vbCrLf & _
                     "</xsl:if>" & vbCrLf & _
                    "</p>" & vbCrLf & _
                    "</font>" & vbCrLf & _
                "</div>" & vbCrLf & _
                "</xsl:if>" & vbCrLf & _
                "</div>" & vbCrLf & _
                "<br/>" & vbCrLf & _
                "</td>" & vbCrLf & _
                "</tr>" & vbCrLf & _
                "</table>" & vbCrLf & _
                "</body>" & vbCrLf & _
                "</html>" & vbCrLf & _
                "</xsl:template>" & vbCrLf & _
                "</xsl:stylesheet>"
            Return cust
        Catch ex As Exception
            MessageBox.Show(ex.Message().ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only after a reported exception. The empty stylesheet then makes the load in
        ' CreateHTML fail and report too.
        Return ""
    End Function

    Private Function PopulateHandsetScandetails(ByVal p As Product) As Boolean
        'Update the ComboBox & Description if product found
        Try
            ' Selecting the product in the phone combo is tried on its own, and a failure there
            ' stops with "Product not found".
            Try
                cmbPhoneSearch.SelectedValue = p.pProductID
            Catch ex As Exception
                mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "salestar connect")
                Return False
            End Try
            ' SearchDetails, given the product and its trackable item, decides whether AddPhone
            ' files the handset. GP and the device text are refreshed either way, and True is
            ' returned even when SearchDetails declined.
            If SearchDetails(CLng(cmbPhoneSearch.SelectedValue), p.pTrackableItemID) Then
                AddPhone()
            End If
            CalculateGP()
            DisplaySelectedDeviceTrackables()
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function PopulateSimScandetails(p As Product) As Boolean
        Try
            Try
                ' Setting a value the SIM list does not hold leaves SelectedIndex at -1, which is
                ' treated as not found, the same as an exception.
                cmbSIM.SelectedValue = p.pProductID
                If cmbSIM.SelectedIndex < 0 Then
                    mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Catch ex As Exception
                mCommon.MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                Return False
            End Try

            ' From here the SIM is filed as PopulateSimDetails files it.
            ' DisplaySelectedSIMTrackables then refreshes the SIM text, and the phone boxes are
            ' filled only when empty.
            txtSelectedSIM.Tag = p
            strSimCardComponent = p.pName
            Me.CalculateGP()
            Dim strPhoneNoColumn As String = ""
            strPhoneNoColumn = GetTrackableColmunName(3, p.pProductClassID)
            If strPhoneNoColumn.Trim() <> "" Then
                strPhoneNoSimCard = IIf(IsDBNull(p.pTrackableFormatNumber(strPhoneNoColumn)), "", p.pTrackableFormatNumber(strPhoneNoColumn))
            End If
            If txtPhoneNo.Text.Trim() = "" Then
                txtPhoneNo.Text = strPhoneNoSimCard
                txtRePhoneNo.Text = strPhoneNoSimCard
            End If
            Me.DisplaySelectedSIMTrackables()
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    Private Function GetTrackableColmunNames(ByVal iTrackableFormatTypeID As Integer) As String()
        Dim dcTrackableItem As DataColumn
        Dim strTrackableFormat() As String
        Dim iLastIndex As Integer
        Try
            ' Collects, in column order, the names of all dtTrackableItem columns tagged with the
            ' format type, growing the array by one each time. Example: Format3 and Format8 tagged
            ' with type 2 give {"Format3", "Format8"}. The first match finds the array Nothing and
            ' uses index 0; the second finds length 1 and uses index 1. With no match the result
            ' is Nothing, which ScanTrackableItem treats as nothing to search.
            For Each dcTrackableItem In Me.dtTrackableItem.Columns
                If dcTrackableItem.ExtendedProperties.Contains("TrackableFormatTypeID") Then
                    If (dcTrackableItem.ExtendedProperties.Item("TrackableFormatTypeID") = iTrackableFormatTypeID) Then
                        If Not strTrackableFormat Is Nothing Then
                            iLastIndex = strTrackableFormat.Length
                        End If
                        ReDim Preserve strTrackableFormat(iLastIndex)
                        strTrackableFormat(iLastIndex) = dcTrackableItem.ColumnName
                    End If
                End If
            Next
            Return strTrackableFormat
        Catch ex As Exception
            ' A failure returns whatever names were gathered before it.
            Return strTrackableFormat
        End Try
    End Function

    ''' <summary>
    ''' A connection of one network, connection type and service provider, as the retail screen's
    ''' quick links open it (frmRetailNew): the sale's tables as the other constructors take them,
    ''' with the network, the salesman and the customer.
    ''' </summary>
    Public Sub New(ByVal iNetwork As Integer, ByVal iConnectionTypeOfSale As Integer, _
                   ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, ByVal iServiceProvider As Integer, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, _
                   Optional ByVal NewConnection As Boolean = True, Optional ByVal drCustomer As DataRow = Nothing)
        ' The table-taking constructor sets up the sale's tables first. The quick link's network,
        ' connection type, service provider, salesman and new-connection flag are stored after it,
        ' and drSaleCustomer is replaced only when a customer row is given.
        Me.New(dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, dtProofCustomerTable, SaleOrderID, CustomerID, bShowMatrix, dtCreditCheckTable)
        iNetworkID = iNetwork
        iConnectionType = iConnectionTypeOfSale
        iServiceProviderID = iServiceProvider
        sSalesman = sSalesmanName
        bIsNewConnection = NewConnection
        If drCustomer IsNot Nothing Then drSaleCustomer = drCustomer
    End Sub

    ''' <summary>The customer's details (the sale's customer data set), as the connection list hands them on.</summary>
    Public WriteOnly Property CustomerMainData As DataSet
        Set(ByVal value As DataSet)
            mdsCustomerReturn = value
        End Set
    End Property

    ''' <summary>True while a saved connection or a deal's items are being put into the wizard (no prompts, no re-pricing).</summary>
    Public Property IsLoadingConnection As Boolean
        Get
            Return bIsLoadingConnection
        End Get
        Set(ByVal value As Boolean)
            bIsLoadingConnection = value
        End Set
    End Property

    ''' <summary>The connection the wizard works on (negative for a new one once it is written).</summary>
    Friend ReadOnly Property CurrentConnectionID As Integer
        Get
            Return iConnectionID
        End Get
    End Property

    ''' <summary>The connection components table the wizard writes to (the sale's own).</summary>
    Friend ReadOnly Property ConnectionComponentTable As DataTable
        Get
            Return dtConnectionComponent
        End Get
    End Property

    ''' <summary>
    ''' The wizard's working columns of the connection rows (typed Object), which the SOAP call cannot
    ''' write, taken out of an order's changes before they are saved, as the retail screen drops them.
    ''' </summary>
    Friend Shared Sub RemoveWorkingColumns(ByVal dsChanges As DataSet)
        ' Nothing is done when the changes have no connection table. Each working column is
        ' removed only if present, so a second call changes nothing.
        If Not dsChanges.Tables.Contains("tblConnection") Then Exit Sub
        For Each sColumn As String In New String() {"ResultedTariffs", "ResultedServices", "ResultedTariffsList", "ResultedServicesTable"}
            If dsChanges.Tables("tblConnection").Columns.Contains(sColumn) Then dsChanges.Tables("tblConnection").Columns.Remove(sColumn)
        Next
    End Sub

    ''' <summary>
    ''' The EE connection the retail screen opens by itself after an EE credit check (frmRetailNew's
    ''' AutoLaodEECobnectionWizard): the quick link's arguments with the credit check's class set,
    ''' whether the wizard loads it by itself, and the credit check's ID.
    ''' </summary>
    Public Sub New(ByVal iNetwork As Integer, ByVal iConnectionTypeOfSale As Integer, _
                   ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, ByVal iServiceProvider As Integer, _
                   ByVal dsCreditClassByID As DataSet, ByVal bAutoLoad As Boolean, ByVal iCreditCheckID As Integer, _
                   ByVal bShowMatrix As Boolean, ByRef dtCreditCheckTable As DataTable, ByVal NewConnection As Boolean, ByVal drCustomer As DataRow)
        ' Chains through the quick link constructor with the same arguments, then stores the
        ' credit class data set, the auto-load flag and the credit check ID in the form's fields.
        Me.New(iNetwork, iConnectionTypeOfSale, dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, _
               dtProofCustomerTable, SaleOrderID, CustomerID, sSalesmanName, iServiceProvider, bShowMatrix, dtCreditCheckTable, NewConnection, drCustomer)
        dsNetworkIntegCreditClassByID = dsCreditClassByID
        bAutoLoadEEConnectionVizard = bAutoLoad
        iNetworkIntegCreditCheckID = iCreditCheckID
    End Sub

End Class
