' Fills the connection wizard's product lists from stored connection component rows or from values
' passed in, reads trackable numbers for handsets and SIMs, and drives the credit check, tariff
' browse and multiple-address flows. The display methods tick matching entries in chkServices and
' chkTariffOptions and select the matching cmbInsurance entry. They write price, deal flag or
' cashback back into that entry's cListItems.ItemData product, and a chosen insurance also
' resolves a supplier and rebuilds oInsurance. The credit check starts a progress window thread
' and tells it to close through gbAbortPregressThread. The address button copies the picked
' address into UcCustomerPanel2 and then re-runs the credit check. Option Compare Text makes this
' file's string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    '--For multiple Address

    Public Function DisplayConnectionComponentData() As Boolean
        ' Walks every component row of the current connection and searches the three product lists
        ' for each row's ProductID. Deal prices and cashback are looked up again per product
        ' through GetDealPrice and GetCashBack.
        Try

            Dim drConnectionComponent() As DataRow
            ' The filter is built by concatenation, so iConnectionID 42 gives "ConnectionID=42".
            ' With no matching rows the outer loop never runs and nothing is ticked.
            drConnectionComponent = dtConnectionComponent.Select("ConnectionID=" & iConnectionID)

            Dim drCurConnectionRow As DataRow
            For Each drCurConnectionRow In drConnectionComponent


                ' For Each gives no position, so iSelectedIndex counts items by hand. It is only
                ' incremented on non-matching items and must be reset before each list, or
                ' SetItemChecked would touch the wrong entry.
                Dim iSelectedIndex As Integer = 0
                Dim objTempProduct As Product
                For Each aItem As cListItems In chkServices.Items
                    ' The DataRow field is an Object, so this comparison is late-bound against the
                    ' item's ID.
                    If aItem.ID = drCurConnectionRow("ProductID") Then
                        chkServices.SetItemChecked(iSelectedIndex, True)


                        ' For deal items the price is replaced with the stored deal price and
                        ' pDealItemID is set to 1. The product is then assigned back into ItemData
                        ' so the list entry holds the changed values.
                        If mbDealItem Then
                            objTempProduct = (CType(chkServices.Items.Item(iSelectedIndex), cListItems)).ItemData
                            objTempProduct.pPrice = GetDealPrice(objTempProduct.pProductID)
                            objTempProduct.pDealItemID = 1

                            'store to the listItems.ItemData
                            CType(chkServices.Items.Item(iSelectedIndex), cListItems).ItemData = objTempProduct
                        End If
                        ' Only the first entry with this ID is ticked. Later entries with the same
                        ' ID stay unchanged.
                        Exit For
                    End If


                    iSelectedIndex += 1
                Next

                ' Reset so the index counts from the top of the tariff options list.
                iSelectedIndex = 0

                For Each aItem As cListItems In chkTariffOptions.Items
                    If aItem.ID = drCurConnectionRow("ProductID") Then
                        chkTariffOptions.SetItemChecked(iSelectedIndex, True)


                        If mbDealItem Then
                            objTempProduct = (CType(chkTariffOptions.Items.Item(iSelectedIndex), cListItems)).ItemData
                            objTempProduct.pPrice = GetDealPrice(objTempProduct.pProductID)
                            objTempProduct.pDealItemID = 1

                            'store to the listItems.ItemData
                            CType(chkTariffOptions.Items.Item(iSelectedIndex), cListItems).ItemData = objTempProduct
                        ElseIf bIsEditConnection Then
                            ' Outside deal mode, editing a connection restores only the stored
                            ' cashback. The price keeps whatever the list entry already held.
                            objTempProduct = (CType(chkTariffOptions.Items.Item(iSelectedIndex), cListItems)).ItemData
                            objTempProduct.pCashBack = GetCashBack(objTempProduct.pProductID)

                            'store to the listItems.ItemData
                            CType(chkTariffOptions.Items.Item(iSelectedIndex), cListItems).ItemData = objTempProduct
                        End If
                        Exit For
                    End If


                    iSelectedIndex += 1
                Next

                iSelectedIndex = 0
                For Each cboItems As cListItems In cmbInsurance.Items
                    If cboItems.ID = drCurConnectionRow("ProductID") Then
                        ' Selection is made by value here, so the item is found through the
                        ' combo's value member rather than through iSelectedIndex.
                        cmbInsurance.SelectedValue = drCurConnectionRow("ProductID")

                        ' The entry at index 0 gets no supplier lookup, and oInsurance is not
                        ' rebuilt for it.
                        If cmbInsurance.SelectedIndex <> 0 Then
                            Dim ConnectProduct As Product

                            ConnectProduct = (CType(cmbInsurance.Items(cmbInsurance.SelectedIndex), cListItems)).ItemData
                            Dim iEBusinessProcessID As Integer = ConnectProduct.pEBusinessProcessID
                            Dim iProductID As Integer = (CType(cmbInsurance.Items.Item(cmbInsurance.SelectedIndex), cListItems)).ID
                            Dim iSupplierID As Integer
                            Dim iPrice As Decimal
                            ' While a connection is loading, the supplier comes from GetSupplier.
                            ' Otherwise it comes from GetRestrictedSupplier. Either ID then goes
                            ' with the process and product IDs into SetInsuranceData.
                            If bIsLoadingConnection Then
                                iSupplierID = GetSupplier(iProductID, iPrice, 0D)
                            Else
                                iSupplierID = GetRestrictedSupplier(iProductID, iPrice, 0, 0D)
                            End If

                            oInsurance = Me.SetInsuranceData(iEBusinessProcessID, iProductID, iSupplierID)
                        End If

                        If mbDealItem Then
                            ' This uses cmbInsurance.SelectedIndex, set by the SelectedValue
                            ' assignment above, rather than iSelectedIndex.
                            objTempProduct = (CType(cmbInsurance.Items.Item(cmbInsurance.SelectedIndex), cListItems)).ItemData
                            objTempProduct.pPrice = GetDealPrice(objTempProduct.pProductID)
                            objTempProduct.pDealItemID = 1

                            'store to the listItems.ItemData
                            CType(cmbInsurance.Items.Item(cmbInsurance.SelectedIndex), cListItems).ItemData = objTempProduct
                        End If

                        Exit For
                    End If
                    iSelectedIndex += 1
                Next
            Next
        Catch ex As Exception
            ' Any error ends the walk. Rows already handled stay ticked and priced.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Returns Price from the first current row for this connection and product flagged
    ''' DealItemID=1. If no row matches, indexing (0) throws and 0 is returned. For example, product
    ''' 17 with only a non-deal row returns 0, and so does a null Price that fails conversion.
    ''' </summary>
    Private Function GetDealPrice(ByVal ProductID As Integer) As Decimal
        Try
            Return dtConnectionComponent.Select("ConnectionID =" & iConnectionID & " and ProductID =" & ProductID & " and DealItemID=1", Nothing, DataViewRowState.CurrentRows)(0)("Price")
        Catch ex As Exception
            Return 0.0
        End Try
    End Function
    ''' <summary>
    ''' Like GetDealPrice, but without the DealItemID filter. The first current row for the product
    ''' gives CashBack, whatever its deal flag, and a missing row or failed conversion gives 0.
    ''' </summary>
    Private Function GetCashBack(ByVal ProductID As Integer) As Decimal
        Try
            Return dtConnectionComponent.Select("ConnectionID =" & iConnectionID & " and ProductID =" & ProductID & "", Nothing, DataViewRowState.CurrentRows)(0)("CashBack")
        Catch ex As Exception
            Return 0.0
        End Try
    End Function
#Region "Display Connection Information"
    ''' <summary>
    ''' A negative TrackableItemID returns before any numbers are fetched. Otherwise the item's
    ''' numbers come from Common.oWS.TrackableNumberRows for the session dealer, and each number is
    ''' picked by its TrackableFormatTypeID.
    ''' </summary>
    Public Sub AddTrackableDetail(ByVal drTrackableItem As DataRow, ByVal ProductTypeID As Integer, Optional ByVal InitialAdding As Boolean = False)
        Try
            If drTrackableItem("TrackableItemID") < 0 Then Exit Sub
            Dim tblTrackableNumber As DataSet = Common.oWS.TrackableNumberRows(drTrackableItem("TrackableItemID"), cSession.DealerCode)
            Dim drTempTrackable() As DataRow
            Const PHONE_NO As Integer = 3
            Dim iProductID As Integer

            ' The phone number is only copied when no connection is loading. It fills both the
            ' phone box and its confirmation box so the two agree.
            If bIsLoadingConnection = False Then
                drTempTrackable = tblTrackableNumber.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =" & PHONE_NO & " ")

                If (drTempTrackable Is Nothing = False) AndAlso drTempTrackable.Length > 0 Then
                    txtPhoneNo.Text = drTempTrackable(0)("TrackableNo")
                    txtRePhoneNo.Text = drTempTrackable(0)("TrackableNo")
                End If
            End If

            ' ProductTypeID 1 is the handset path. It selects the handset, records this single
            ' item in TrackableItemIDs and reads the IMEI. A missing IMEI row makes (0) throw,
            ' which shows the message and leaves strSerialNo as it was.
            If ProductTypeID = 1 Then
                iProductID = drTrackableItem("ProductID")
                cmbPhoneSearch.SelectedValue = iProductID
                Me.TrackableItemIDs() = New Integer() {CInt(drTrackableItem("TrackableItemID"))}

                Const IMEI_NO As Integer = 1
                strIMEI = tblTrackableNumber.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =" & IMEI_NO & " ")(0)("TrackableNo")

                'store the Serial No
                Const SERIAL_NO As Integer = 2
                drTempTrackable = tblTrackableNumber.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =" & SERIAL_NO & " ")
                ' The serial number is optional here, guarded by the length check.
                If drTempTrackable.Length > 0 Then strSerialNo = drTempTrackable(0)("TrackableNo")

            ElseIf ProductTypeID = 5 Then
                ' ProductTypeID 5 is the SIM path, which keeps the whole trackable row in
                ' cmbSIM.Tag. Its serial lookup is unguarded, so a missing format 2 row ends in
                ' the error message. Any other ProductTypeID only gets the phone number step.
                iProductID = drTrackableItem("ProductID")
                cmbSIM.SelectedValue = iProductID
                cmbSIM.Tag = drTrackableItem

                'store the Serial No
                Const SIM_SERIAL_NO As Integer = 2
                strSerialNo = tblTrackableNumber.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =" & SIM_SERIAL_NO & " ")(0)("TrackableNo")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Applies one product's supplied values instead of reading stored rows. Price is always
    ''' written. CashBack -1 means keep the existing cashback. Each list is searched on its own, so
    ''' a product found in both services and tariff options is ticked and priced in both.
    ''' </summary>
    Public Sub DisplayConnectionComponentData(ByVal ProductID As Integer, _
        ByVal Price As Decimal, ByVal DealItemID As Integer, Optional ByVal CashBack As Decimal = -1, Optional ByVal iDealProductID As Integer = -1)
        Try
            ' miDealItemID is recorded before any search, even if the product matches no list.
            miDealItemID = DealItemID

            Dim iSelectedIndex As Integer = 0
            Dim objTempProduct As Product
            For Each aItem As cListItems In chkServices.Items
                If aItem.ID = ProductID Then
                    chkServices.SetItemChecked(iSelectedIndex, True)

                    objTempProduct = (CType(chkServices.Items.Item(iSelectedIndex), cListItems)).ItemData
                    objTempProduct.pPrice = Price
                    If CashBack <> -1 Then objTempProduct.pCashBack = CashBack
                    'store to the listItems.ItemData
                    CType(chkServices.Items.Item(iSelectedIndex), cListItems).ItemData = objTempProduct

                    Exit For
                End If
                iSelectedIndex += 1
            Next

            iSelectedIndex = 0

            For Each aItem As cListItems In chkTariffOptions.Items
                If aItem.ID = ProductID Then
                    chkTariffOptions.SetItemChecked(iSelectedIndex, True)

                    objTempProduct = (CType(chkTariffOptions.Items.Item(iSelectedIndex), cListItems)).ItemData
                    objTempProduct.pPrice = Price
                    If CashBack <> -1 Then objTempProduct.pCashBack = CashBack

                    'store to the listItems.ItemData
                    CType(chkTariffOptions.Items.Item(iSelectedIndex), cListItems).ItemData = objTempProduct

                    Exit For
                End If
                iSelectedIndex += 1
            Next

            iSelectedIndex = 0
            For Each cboItems As cListItems In cmbInsurance.Items
                If cboItems.ID = ProductID Then
                    ' miDealProductID is only updated when the product exists in the insurance
                    ' list.
                    miDealProductID = iDealProductID
                    ' A positive deal product ID stores the supplied price into the entry before
                    ' it becomes the selection.
                    If iDealProductID > 0 Then
                        Dim objTempProductx As Product
                        objTempProductx = (CType(cmbInsurance.Items(iSelectedIndex), cListItems)).ItemData

                        objTempProductx.pPrice = Price
                        CType(cmbInsurance.Items(iSelectedIndex), cListItems).ItemData = objTempProductx
                    End If

                    ' Here the combo is selected by index directly, unlike the row-driven
                    ' overload.
                    cmbInsurance.SelectedIndex = iSelectedIndex

                    ' As in the other overload, index 0 skips the supplier lookup and keeps the
                    ' current oInsurance.
                    If cmbInsurance.SelectedIndex <> 0 Then
                        Dim ConnectProduct As Product

                        ConnectProduct = (CType(cmbInsurance.Items(iSelectedIndex), cListItems)).ItemData
                        Dim iEBusinessProcessID As Integer = ConnectProduct.pEBusinessProcessID
                        Dim iProductID As Integer = (CType(cmbInsurance.Items.Item(iSelectedIndex), cListItems)).ID
                        Dim iSupplierID As Integer
                        Dim iPrice As Decimal
                        If bIsLoadingConnection Then
                            iSupplierID = GetSupplier(iProductID, iPrice, 0D)
                        Else
                            iSupplierID = GetRestrictedSupplier(iProductID, iPrice, 0, 0D)
                        End If


                        oInsurance = Me.SetInsuranceData(iEBusinessProcessID, iProductID, iSupplierID)
                    End If
                    Exit For
                End If
                iSelectedIndex += 1
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region
#Region "credit check of EE Customer and their Address"
    ''' <summary>
    ''' The timer is started before the Try. The Finally block stops it on every exit, including the
    ''' early Return and Exit Sub paths.
    ''' </summary>
    Private Sub btnCreditCheck_Click(ByVal sender As [Object], ByVal e As EventArgs) Handles btnCreditCheck.Click
        tmrCreditCheck.Enabled = True
        tmrCreditCheck.Start()
        Try

            ' With no upgrade type chosen, only a migrate connection is stopped here and asked for
            ' the migrate type.
            If cmbUpgradeType.SelectedValue = 0 Then
                If tConnectionType <> mCommon.ConnectionTypes.NEW_ Then
                    If tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
                        MessageBox.Show("Please select migrate type")
                        Return
                    ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                    End If
                Else
                    If chkExistingCustomerf.Checked = True Then

                    End If
                End If
            End If
            ' The check stops silently only when both the address and the bank are unvalidated. If
            ' either one is validated, it goes on.
            If isAddressValidated <> True AndAlso isBankValidated <> True Then
                Exit Sub
            End If
            If pnlProductInformation.Visible Then
                ' When the product information panel is shown, the value "0000" counts as no
                ' selection.
                If cboProductInformation.SelectedValue = "0000" Then
                    mCommon.MsgBox("Select the product information", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If

            ' Upgrades skip the owns-credit-card question. For other types, index 0 counts as
            ' unanswered.
            If tConnectionType <> ConnectionTypes.UPGRADE AndAlso UcCustomerPanel2.cmbOwnsCreditCard.SelectedIndex = 0 Then
                MessageBox.Show("Please select Owns Credit Card")
                Exit Sub
            End If
            '---Selecting the phoneNo for migration from the migration panel 
            If pnlMigratePhoneNumber.Visible = True Then
                ' The migration number is required. It is copied into both phone boxes so later
                ' steps read the number being migrated.
                If txtMigratePhoneNumber.Text = "" Then
                    MessageBox.Show("Please provide the phone number for the migration.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    txtPhoneNo.Text = txtMigratePhoneNumber.Text
                    txtRePhoneNo.Text = txtMigratePhoneNumber.Text
                End If
            End If
            '---End Selecting the phoneNo for migration from the migration panel 
            btnOK.Enabled = True
            ' These buttons are enabled before customer validation and stay enabled whatever the
            ' outcome.
            btnCancel.Enabled = True
            ' mboolWaitResponse is set just before validation, so the inner check below sees True
            ' in this method.
            mboolWaitResponse = True
            If UcCustomerPanel2.ValidateCustomerBeforeCreditCheck(False, ConnectionType) = True Then
                If mboolWaitResponse = True Then
                    ' The abort flag, message and log setting are set before the thread starts so
                    ' the progress window reads them from its first pass.
                    gbAbortPregressThread = False
                    gsProgressMessage = "Performing credit check..."
                    gbShowTPointLog = False
                    ' The progress window runs on its own thread while CustomerCreditStatusCheck
                    ' runs here. Each outcome after the start sets gbAbortPregressThread to True
                    ' so the window closes.
                    Dim ProgrerssThread As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    ProgrerssThread.Start()
                    ' A failed status check resets both flags and leaves. The Finally block still
                    ' stops the timer.
                    If CustomerCreditStatusCheck(iNetworkID) = False Then
                        gbAbortPregressThread = True
                        mboolWaitResponse = False
                        Exit Sub
                    End If
                End If
                ' Success path: the wait ends and the progress window is told to close.
                mboolWaitResponse = False
                gbAbortPregressThread = True
            End If
        Catch ex As Exception
            ' Exceptions end the check with a message. The flags are reset so the progress
            ' window is told to close.
            mboolWaitResponse = False
            gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Runs on every exit path, so the timer never keeps running after the handler returns.
            tmrCreditCheck.Stop()
            tmrCreditCheck.Enabled = False
        End Try
    End Sub
#End Region
#Region "Tariff Browse"

    ''' <summary>
    ''' Non-upgrade connections pick a price plan from frmTariffsList and map it to a product.
    ''' Upgrades search through frmConnectionProductSearch and then call TariffSelect.
    ''' </summary>
    Private Sub btnTariffBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTariffBrowse.Click
        Try
            If tConnectionType <> ConnectionTypes.UPGRADE Then
                Dim objFrm As New Calritro.View.Customer.frmTariffsList
                objFrm.ListPricePlan = pubResultTariff
                objFrm.StartPosition = FormStartPosition.CenterParent
                objFrm.GenaricVatRate = GenaricVatRate
                objFrm.IsFromEEConnectionWiz = True
                Dim Dres As DialogResult = objFrm.ShowDialog()
                ' SelectedPricePlan is read before Dispose. Cancel then leaves without changing
                ' the selection.
                Dim drTariff As DataRow = objFrm.SelectedPricePlan
                objFrm.Dispose()
                If Dres = Windows.Forms.DialogResult.Cancel = True Then Exit Sub
                Dim drFoundProduct As DataRow()
                ' Quotes are doubled so a code holding an apostrophe stays inside the filter
                ' literal. For example, O'X becomes 'O''X'.
                drFoundProduct = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & drTariff("Code").ToString().Replace("'", "''") & "'")
                If drFoundProduct.Length > 0 Then
                    For Each dr As DataRow In drFoundProduct
                        Dim dtTariff As DataTable
                        ' Each cached product with the supplier code is checked against the tariff
                        ' combo's current rows. The first one present is selected, and the
                        ' DropDownClosed handler is called directly to run the same follow-up as a
                        ' user choice.
                        dtTariff = CType(Me.cmbTariffSearch.DataSource, DataView).ToTable
                        Dim drTariff1() As DataRow = dtTariff.Select("ProductID =" & dr("ProductID"))
                        If drTariff1.Length > 0 Then
                            Me.cmbTariffSearch.SelectedValue = dr("ProductID")
                            cmbTariffSearch_DropDownClosed(Nothing, Nothing)
                            Exit For
                        End If
                    Next
                End If
            Else
                Dim joinUpgradeTariff As New frmConnectionProductSearch
                joinUpgradeTariff.SalestarOwner = Me
                joinUpgradeTariff.StartPosition = FormStartPosition.CenterParent
                joinUpgradeTariff.IsOverrideHandsetTariffRestriction = chkOverrideHTRestrictions.Checked

                Dim iProductTypeID As Integer = 0
                Dim bIsInsurance As Boolean
                ' ConnectionType maps to the search inputs: 1 gives product type 1 without
                ' insurance, 2 gives type 1 with insurance, 3 gives type 2, 4 gives type 3, and
                ' anything else gives 0.
                If ConnectionType = 1 Then
                    iProductTypeID = 1
                    bIsInsurance = False
                ElseIf ConnectionType = 2 Then
                    iProductTypeID = 1
                    bIsInsurance = True
                ElseIf ConnectionType = 3 Then
                    iProductTypeID = 2
                    bIsInsurance = False
                ElseIf ConnectionType = 4 Then
                    iProductTypeID = 3
                    bIsInsurance = False
                Else
                    iProductTypeID = 0
                    bIsInsurance = False
                End If

                ' Type 3 also presets the network combo on the search form. Both calls pass the
                ' handset product ID from cmbPhoneSearch.Tag, or 0 when it has no tag.
                If ConnectionType = 3 Then
                    joinUpgradeTariff.cboNetwork.SelectedValue = NetworkID
                    joinUpgradeTariff.ConnectionProductSearch(CInt(IIf(cmbPhoneSearch.Tag Is Nothing, 0, CType(cmbPhoneSearch.Tag, Product).pProductID)), True, ServiceProviderID, _
                                                              NetworkID, iProductTypeID, bIsInsurance)
                Else
                    joinUpgradeTariff.ConnectionProductSearch(CInt(IIf(cmbPhoneSearch.Tag Is Nothing, 0, CType(cmbPhoneSearch.Tag, Product).pProductID)), True, ServiceProviderID, _
                                                              NetworkID, iProductTypeID, bIsInsurance)
                End If


                If joinUpgradeTariff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' After OK, the tariff is only applied if cmbTariffSearch.Tag holds a Product.
                    ' Its ID is selected and TariffSelect runs.
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        cmbTariffSearch.SelectedValue = CType(cmbTariffSearch.Tag, Product).pProductID
                        TariffSelect()
                    End If
                End If
                joinUpgradeTariff.Dispose()
            End If

        Catch ex As Exception
            ' Errors here only set the abort flag for the progress window. No message is shown.
            gbAbortPregressThread = True
        End Try
    End Sub
#End Region
#Region "Multiple Address 09/2013"
    ''' <summary>
    ''' After confirmation, the address list dialog opens for the current or previous address,
    ''' depending on EnumMultipleAddressState. The picked key is stored, the panel is switched, the
    ''' matching entry's fields are copied, and the credit check is re-run. Cancelling disables OK
    ''' and Cancel instead.
    ''' </summary>
    Private Sub btnMultipleAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultipleAddress.Click

        If MessageBox.Show("A new credit check will be initiated with the revised information. ", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            If EnumMultipleAddressState = MultipleAddressState.Current Then
                ' Only the current-address path raises this flag. It stays raised while the re-run
                ' credit check executes.
                bMultipleAddressSelectionClicked = True
                Dim AddressForm As New Calritro.View.Customer.frmMultipleAddresses
                AddressForm.ListAddress = lstMultipleAdd
                AddressForm.StartPosition = FormStartPosition.CenterParent
                AddressForm.ShowDialog()
                Dim objAddress As wsNetworkIntegration.Address = AddressForm.Address
                AddressForm.Dispose()
                strAddressKey = objAddress.AddressKey
                ' The panel is switched to its current-address mode before the fields are written.
                UcCustomerPanel2.CurrentClicked()
                ' Every entry with the picked key is copied. If keys repeat, the last match's
                ' fields win.
                For Each adrs As wsNetworkIntegration.Address In lstMultipleAdd
                    If adrs.AddressKey = objAddress.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = adrs.PostCode
                            .AddressLine1 = adrs.AddressLine1
                            .HouseName = adrs.HouseName
                            .AddressLine2 = adrs.AddressLine2
                            .AddressLine3 = adrs.AddressLine3
                            .AddressLine4 = adrs.AddressLine4
                            .City = adrs.City
                            .State = adrs.State
                        End With
                    End If
                Next
                ' Calling the handler directly runs the full validation chain and credit check
                ' with the new address.
                btnCreditCheck_Click(Nothing, Nothing)
            ElseIf EnumMultipleAddressState = MultipleAddressState.Previous Then
                Dim PreviusAddressForm As New Calritro.View.Customer.frmMultipleAddresses
                PreviusAddressForm.ListAddress = lstMultipleAdd
                PreviusAddressForm.StartPosition = FormStartPosition.CenterParent
                PreviusAddressForm.ShowDialog()
                Dim objAddress As wsNetworkIntegration.Address = PreviusAddressForm.Address
                PreviusAddressForm.Dispose()
                ' On this path strAddressKey and the panel fields below both come from the
                ' address picked in the dialog.
                strAddressKey = objAddress.AddressKey.ToString()
                ' The previous-address path switches the panel with PreviousClicked before copying
                ' the same fields.
                UcCustomerPanel2.PreviousClicked()
                For Each adrs As wsNetworkIntegration.Address In lstMultipleAdd
                    If adrs.AddressKey = objAddress.AddressKey Then
                        With UcCustomerPanel2
                            .PostCode = adrs.PostCode
                            .HouseName = adrs.HouseName
                            .AddressLine1 = adrs.AddressLine1
                            .AddressLine2 = adrs.AddressLine2
                            .AddressLine3 = adrs.AddressLine3
                            .AddressLine4 = adrs.AddressLine4
                            .City = adrs.City
                            .State = adrs.State
                        End With
                    End If
                Next
                btnCreditCheck_Click(Nothing, Nothing)
            End If
            ' The flag is cleared after the re-run check, on both paths.
            bMultipleAddressSelectionClicked = False
        Else
            ' Declining the new check disables OK and Cancel, which the credit check would
            ' otherwise have enabled.
            btnOK.Enabled = False
            btnCancel.Enabled = False
            Exit Sub
        End If
    End Sub
#End Region
End Class
