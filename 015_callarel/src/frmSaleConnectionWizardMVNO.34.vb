' Event handlers of the MVNO sale connection wizard. They clear device and SIM picks, switch the
' customer area between search, edit and view panels, and set up the form on load. They also run
' checkout: a fixed chain of validations, then the results go to the owning frmSale or
' frmRetailNew. Customer state lives in iCustomerID and drSaleCustomer. btnOK.Tag carries an
' in-progress flag. Slow network calls show a progress window on a second thread, driven by
' gsProgressMessage and ended by setting gbAbortPregressThread to True. Option Compare Text makes
' "=" string tests here case-insensitive.
Option Compare Text
Imports System.Threading
Imports callarel.clsMessage
Imports Calritro.View.Common
Imports System.Windows.Forms
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase


    ''' <summary>
    ''' Clears the handset choice. The product in cmbPhoneSearch.Tag goes, and SelectedValue is set
    ''' to -1, the same no-selection value the tariff dropdown handler checks for.
    ''' </summary>
    Private Sub btnClearDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearDevice.Click

        Try
            txtSelectedDevice.Clear()
            cmbPhoneSearch.Tag = Nothing
            cmbPhoneSearch.SelectedValue = -1
            ' Re-evaluated after the clear so any handset/tariff restriction reflects that no
            ' device is chosen.
            EnableDisableHandsetTariffRestriction()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the SIM and also both phone number boxes, so a number typed for the old SIM does not
    ''' stay on screen.
    ''' </summary>
    Private Sub btnClearSIM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSIM.Click

        Try
            txtSelectedSIM.Clear()
            txtSelectedSIM.Tag = Nothing
            cmbSIM.SelectedValue = -1
            txtPhoneNo.Clear()
            txtRePhoneNo.Clear()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the customer search dialog. If a credit check or prepay registration has already
    ''' succeeded and the dialog leaves a different customer selected, the network registration is
    ''' cancelled and the wizard reset. Errors are rethrown to UcCustomerPanel2_CustomerSearch,
    ''' which shows them.
    ''' </summary>
    Private Sub OnCustomerSearch_Click()
        Try
            Dim frm As New frmCustomerSearch
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent

            ' "=" binds tighter than Or, so this is true when either success flag is set.
            If mboolCreditCheckSucsess Or mboolPrePayRegisterSucess = True Then
                mCommon.MsgBox("Changing the Customer will automatically cancel the current network registration." & vbCrLf & "You will also need to perform the credit check again.", MsgBoxStyle.Information, "calritro connect")
                frm.ShowDialog()
                ' Compared after the dialog closes. Picking the customer the registration was made
                ' for again cancels nothing.
                If Not mintRegisteredCustomerID = iCustomerID Then
                    Dim oProgressThread As Thread
                    mboolAddressHistorySucsessfullyCreated = False
                    ' The abort flag and message must be set before the thread starts. Setting the
                    ' flag to True after Cancle3Sale returns ends the window.
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    oProgressThread = New Thread(AddressOf mCommon.ShowProgressWindow)
                    oProgressThread.Start()
                    Me.Cancle3Sale(iNetworkID, "NOTRQ")
                    gbAbortPregressThread = True
                    ManuallyReset()

                End If
            Else
                frm.ShowDialog()
            End If
            frm.Dispose()
            ' The existing-customer lookup runs only for e-business process 13, and at most once
            ' per customer. intExistCustomerCheck holds the last ID checked, so selecting customer
            ' 42 twice calls the service only once.
            If iCustomerID = intExistCustomerCheck Or intEBusinessProcessID <> 13 Then

            Else
                ' If the service returns Nothing, the panel and intExistCustomerCheck stay
                ' unchanged, so the next search for this customer tries again.
                Dim dsCheck As DataSet = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, Calritro.View.Common.cSession.DealerCode)
                If dsCheck IsNot Nothing Then
                    If dsCheck.Tables("tblConnection").Rows.Count > 0 Then
                        UcCustomerPanel2.IsExistingCustomer = True
                        intExistCustomerCheck = iCustomerID
                        ' Only the first tblConnection row supplies the number shown; a DBNull
                        ' PhoneNumber becomes an empty string.
                        UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsCheck.Tables("tblConnection").Rows(0).Item("PhoneNumber")) = True, "", dsCheck.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                    Else
                        UcCustomerPanel2.IsExistingCustomer = False
                        intExistCustomerCheck = iCustomerID
                        UcCustomerPanel2.ExistingPhoneNumber = ""
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Has the panel create a customer, then copies its ID and row into the wizard so later saves
    ''' and checkout use them. Default date of birth is 1 January of the current year minus 18.
    ''' </summary>
    Private Sub OnNewCustomer_Click()
        Try

            UcCustomerPanel2.CreateNewcustomer()
            iCustomerID = UcCustomerPanel2.CustomerID
            Me.SaleCustomer = UcCustomerPanel2.CustomerRow
            ' For an Integer, Nothing is 0, so Add is disabled only once a nonzero customer ID
            ' exists.
            If iCustomerID <> Nothing Then
                UcCustomerSearch1.btnAdd.Enabled = False
            End If
            UcCustomerPanel2.HideExistingCustomer = True
            UcCustomerPanel2.HideExistingMobile = True
            UcCustomerPanel2.HideCreditCard = True
            UcCustomerPanel2.DOB = New Date(Integer.Parse(Date.Now.Year.ToString) - 18, 1, 1)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Errors from the search flow, including a failed cancellation, surface here as a message box.
    ''' </summary>
    Private Sub UcCustomerPanel2_CustomerSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerPanel2.CustomerSearch
        Try
            OnCustomerSearch_Click()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub UcCustomerPanel2_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles UcCustomerPanel2.HelpRequested

    End Sub


    ''' <summary>
    ''' Saves pending customer edits before opening the full customer dialog. A new customer (ID 0)
    ''' is saved only if validation passes; an existing one with a row is saved directly.
    ''' </summary>
    Private Sub UcCustomerPanel2_MoreInfo(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerPanel2.MoreInfo
        Try

            Me.Cursor = Cursors.WaitCursor
            If iCustomerID = 0 And UcCustomerPanel2.IsNewCustomer = True Then
                If ValidateCustomerBeforeSaveUsingControl() = True Then
                    UpdateCustomerUsingControl(True)
                End If
            ElseIf iCustomerID > 0 AndAlso drSaleCustomer IsNot Nothing Then
                UpdateCustomerUsingControl(True)
            End If
            Me.Cursor = Cursors.Arrow
            ' The dialog needs drSaleCustomer("CustomerID"), so a new customer that failed
            ' validation or saving gets no dialog.
            If Not drSaleCustomer Is Nothing Then
                Dim frm As New frmCustomer
                ' The mandatory-field level is passed on only when mandatory validation is
                ' switched on; otherwise frmCustomer keeps its own default.
                If bCustomerMandetoryFieldValidation = True Then
                    frm.CustomerMandetoryValidationLevel = MandetoryFieldLevel()
                End If
                frm.CustomerID = drSaleCustomer("CustomerID")
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
                frm.Dispose()
            End If
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub UcCustomerPanel2_NewCustomer(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerPanel2.NewCustomer
        Try
            OnNewCustomer_Click()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs checkout validation in a fixed order and stops at the first failure. Validations from
    ''' the first customer save through the bank details and second customer save reset btnOK.Tag to
    ''' False before returning False. On success the connection data goes to the owner form, the
    ''' payment method is remembered and True is returned.
    ''' </summary>
    Private Function OnGoToSaleOrder() As Boolean
        Try

            Dim ProductRows() As DataRow = Nothing
            Dim bSelectCustomerFirst As Boolean = False
            Dim btnOKTagValue As Object = True
            btnOK.Tag = btnOKTagValue
            ' Upgrades extend the renewal date by the remaining days once. If 30 days remain, the
            ' date moves 30 days later, and bRemainingDaysAdded stops a second checkout attempt
            ' from adding them again.
            If bRemainingDaysAdded = False And tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                Dim intRemainingDays As Object = GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                bRemainingDaysAdded = True
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, intRemainingDays, dtpConnectionRenewalDate.Value)
            End If

            ' An unsaved new customer is saved before any connection checks. bSelectCustomerFirst
            ' then skips the second save further down.
            If iCustomerID = 0 And (UcCustomerPanel2.IsNewCustomer = True) Then
                If ValidateCustomerBeforeSaveUsingControl() = True Then
                    If UpdateCustomerUsingControl(True) = False Then
                        btnOKTagValue = False
                        btnOK.Tag = btnOKTagValue
                        Return False
                    End If
                Else
                    btnOKTagValue = False
                    btnOK.Tag = btnOKTagValue
                    Return False
                End If
                bSelectCustomerFirst = True
            End If

            ' Connection, sale, deposit item, advance payment item, insurance and bank details are
            ' checked in this order. The deposit and advance payment selections happen before any
            ' customer update for an existing customer.
            If ValidateConnection() = False Then
                btnOKTagValue = False
                btnOK.Tag = btnOKTagValue
                Return False
            End If

            If Validate3SaleBeforeFinish() = False Then
                btnOKTagValue = False
                btnOK.Tag = btnOKTagValue
                Return False
            End If

            If SelectDepItem() = False Then
                btnOKTagValue = False
                btnOK.Tag = btnOKTagValue
                Return False
            End If
            If SelectAdvancePaymentItem() = False Then
                btnOKTagValue = False
                btnOK.Tag = btnOKTagValue
                Return False
            End If

            If ValidateInsurance() = False Then
                btnOKTagValue = False
                btnOK.Tag = btnOKTagValue
                Return False

            End If

            If ValidateBankAccountDetails() = False Then
                btnOKTagValue = False
                btnOK.Tag = btnOKTagValue
                Return False
            End If
            ' An existing customer is saved only after the connection checks pass, so a failed
            ' validation leaves the customer record untouched.
            If Not iCustomerID = 0 Then
                If bSelectCustomerFirst = False Then
                    If ValidateCustomerBeforeSaveUsingControl() = True Then
                        If UpdateCustomerUsingControl(True) = False Then
                            btnOKTagValue = False
                            btnOK.Tag = btnOKTagValue
                            Return False
                        End If
                    Else
                        btnOKTagValue = False
                        btnOK.Tag = btnOKTagValue
                        Return False
                    End If
                End If
            End If
            ' Process 11 tariffs need the credit check unless the sale is manual or the
            ' manual-credit-check-without-connect box is ticked. Process 13 tariffs need it
            ' whatever those settings are.
            If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                If intTariffEbusinessProcessID = 11 Then
                    If ValidateCreditCheck() = False Then
                        Return False
                    End If
                End If

            End If
            If intTariffEbusinessProcessID = 13 Then
                If ValidateCreditCheck() = False Then
                    Return False
                End If
            End If

            ' Port-in checks need both the existing number and the PAC filled in (ignoring
            ' spaces), the manual box unticked and a tariff chosen.
            If txtExistingPortPhoneNo.Text.Trim <> "" And txtPACNumber.Text.Trim <> "" Then

                If chkManualCreditCheckWithoutConnect.Checked = False Then
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        ' The filter text is built from the tariff's product ID, for example
                        ' "ProductID=57". No matching row skips the port-in checks.
                        ProductRows = dtProduct.Select("ProductID=" & cmbTariffSearch.Tag.pProductID)
                        If ProductRows.Length > 0 Then
                            ' Process 11 ports for any connection type; process 13 ports only when
                            ' the tariff row's ConnectionTypeID is 1.
                            If intTariffEbusinessProcessID = 11 Or (intTariffEbusinessProcessID = 13 And ProductRows(0).Item("ConnectionTypeID") = 1) Then
                                ' Set True before ValidateAddintentionToPort. Only if it is still
                                ' True afterwards are the port-in details validated behind a
                                ' progress window.
                                mboolWaitResponse = True
                                If ValidateAddintentionToPort() = True Then
                                    If mboolWaitResponse Then
                                        gbAbortPregressThread = False
                                        gsProgressMessage = "Validate port-in details..."
                                        gbShowTPointLog = False
                                        Dim oProgressThread As Thread
                                        oProgressThread = New Thread(AddressOf mCommon.ShowProgressWindow)
                                        oProgressThread.Start()
                                        ' On failure the window is ended and the wait flag cleared
                                        ' before returning.
                                        If Not ValidatePortinDetails(iNetworkID) Then
                                            gbAbortPregressThread = True
                                            mboolWaitResponse = False
                                            Return False
                                        End If
                                    End If
                                    gbAbortPregressThread = True
                                Else
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If

            End If

            ' Runs only once every validation and check above has passed, and before the owner
            ' hand-off below.
            SetConnectionData()
            SetConnectionComponentData()
            SetConnectionProofData()
            SetConnectionDataWithProofReviewStatus()
            SetCreditCheckDetails()
            HasNetworkSale()
            SetInvoiceCheckBox()
            SetInsuranceCheckBox()
            SetCashBackCheckBox()
            ' Each owner gets customer, products and trackables the same way. IsConnection is True
            ' only while the product and trackable IDs are assigned. frmSale also gets
            ' HasNetworkSale and the insurance flag; frmRetailNew gets the advance payment item
            ' and Print* flags instead. Any other owner gets nothing but checkout still succeeds.
            If TypeOf Me.CalritroOwner Is frmSale Then
                CType(Me.CalritroOwner, frmSale).SaleCustomer = drSaleCustomer
                CType(Me.CalritroOwner, frmSale).CustomerDetails = mdsCustomerReturn
                CType(Me.CalritroOwner, frmSale).IsConnectionEdit = bIsEditConnection
                CType(Me.CalritroOwner, frmSale).IsConnection = True
                CType(Me.CalritroOwner, frmSale).SelectedProductIDs(iConnectionID, mbDealItem, False) = iProductIDs
                CType(Me.CalritroOwner, frmSale).SelectedTrackableItemIDs(mbDealItem, False) = iTrackableItemIDs
                CType(Me.CalritroOwner, frmSale).IsConnection = False
                CType(Me.CalritroOwner, frmSale).SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
                CType(Me.CalritroOwner, frmSale).AddDepositItem(mdrDeositItem)
                CType(Me.CalritroOwner, frmSale).HasNetworkSale = mboolHasNetworkSale
                CType(Me.CalritroOwner, frmSale).SetInvoiceCheckBox = mboolSetInvoiceCheckBox
                CType(Me.CalritroOwner, frmSale).SetInsuranceCheckBox = mboolSetInsuranceCheckBox
                CType(Me.CalritroOwner, frmSale).SetCashBackCheckBox = mboolSetCashbackCheckBox
            ElseIf TypeOf Me.CalritroOwner Is frmRetailNew Then
                CType(Me.CalritroOwner, frmRetailNew).SaleCustomer = drSaleCustomer
                CType(Me.CalritroOwner, frmRetailNew).CustomerDetails = mdsCustomerReturn
                CType(Me.CalritroOwner, frmRetailNew).IsConnectionEdit = bIsEditConnection
                CType(Me.CalritroOwner, frmRetailNew).IsConnection = True
                CType(Me.CalritroOwner, frmRetailNew).SelectedProductIDs(iConnectionID, mbDealItem, False) = iProductIDs
                CType(Me.CalritroOwner, frmRetailNew).SelectedTrackableItemIDs(mbDealItem, False) = iTrackableItemIDs
                CType(Me.CalritroOwner, frmRetailNew).IsConnection = False
                CType(Me.CalritroOwner, frmRetailNew).SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
                CType(Me.CalritroOwner, frmRetailNew).AddDepositItem(mdrDeositItem)
                CType(Me.CalritroOwner, frmRetailNew).AddAdvancePaymentItem(mAdvancePaymentItem)
                CType(Me.CalritroOwner, frmRetailNew).PrintConnection = mboolHasNetworkSale
                CType(Me.CalritroOwner, frmRetailNew).PrintInvoice = mboolSetInvoiceCheckBox
                CType(Me.CalritroOwner, frmRetailNew).PrintCashback = mboolSetCashbackCheckBox
            End If
            btnOKTagValue = False
            btnOK.Tag = btnOKTagValue

            ' The key is created if absent and its handle closed at once. SetValue then stores
            ' "Invoice" or "DirectDebit" under the path that VB's GetSetting/SaveSetting use.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\VB and VBA Program Settings\calritro\SaleConnectionWizard").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\calritro\SaleConnectionWizard", "CreditCheckPaymentBy", IIf(optInvoice.Checked = True, "Invoice", "DirectDebit"))
            ' On a form shown with ShowDialog, setting DialogResult also closes it.
            DialogResult = Windows.Forms.DialogResult.OK
            Return True
        Catch ex As Exception
            ' Any error here closes the progress window and is passed to the caller; the checkout
            ' handler shows the missing-proof prompt for an index error and passes any other on.
            gbAbortPregressThread = True
            Throw
        End Try
    End Function


    ''' <summary>
    ''' On success the wizard hides, and a frmRetailNew owner is told the sale order is complete. On
    ''' error, a message containing "index" gives the proof prompt and closes the wizard; any other
    ''' error is rethrown. String.Contains is case-sensitive even under Option Compare Text.
    ''' </summary>
    Private Sub btnCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckout.Click
        Try
            If OnGoToSaleOrder() = True Then
                Me.Hide()
                If TypeOf Me.CalritroOwner Is frmRetailNew Then
                    CType(Me.CalritroOwner, frmRetailNew).OnSaleOrderComplete()
                End If
            End If
        Catch ex As Exception
            If ex.Message.ToString.Contains("index") Then
                mCommon.MsgBox("Please select a proof before checkout!.", MsgBoxStyle.Information, "calritro connect")
            Else
                Throw ex
            End If
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' When the session requires searching first, at least one of mobile, postcode or surname must
    ''' be non-empty. A value of spaces counts as entered.
    ''' </summary>
    Private Sub UcCustomerSearch1_CustomerSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerSearch1.CustomerSearch
        If cSession.SearchCustomerFirst = True And UcCustomerSearch1.PostCode = "" And UcCustomerSearch1.Surname = "" And UcCustomerSearch1.MobileNo = "" Then
            mCommon.MsgBox("Please enter mobile no,postcode or surname.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If
        Search()
    End Sub

    ''' <summary>
    ''' Creates the customer, then switches to edit mode: panel shown, view and search panels
    ''' hidden, Edit disabled as the current mode, Search and View enabled.
    ''' </summary>
    Private Sub UcCustomerSearch1_NewCustomer(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerSearch1.NewCustomer
        Try

            OnNewCustomer_Click()
            UcCustomerPanel2.Visible = True
            pnlCustomerView.Visible = False
            pnlCustomerSearch.Visible = False
            pnlEditSearch.Visible = True
            btnEditCustomer.Enabled = False
            btnSearchCustomer.Enabled = True
            btnViewCustomer.Enabled = True
            UcCustomerSearch1.btnAdd.Enabled = False
            UcCustomerPanel2.HideExistingCustomer = True
            UcCustomerPanel2.HideExistingMobile = True
            UcCustomerPanel2.HideCreditCard = True
            UcCustomerPanel2.DOB = New Date(Integer.Parse(Date.Now.Year.ToString) - 18, 1, 1)
            DisplayCustomerMandetoryFields()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Search, edit and view are mutually exclusive modes; the button for the current mode is
    ''' disabled. View rebuilds the HTML summary each time.
    ''' </summary>
    Private Sub btnViewCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCustomer.Click
        pnlCustomerSearch.Visible = False
        UcCustomerPanel2.Visible = False
        pnlCustomerView.Visible = True
        btnEditCustomer.Enabled = True
        btnSearchCustomer.Enabled = True
        btnViewCustomer.Enabled = False
        CreateHTML()
    End Sub

    Private Sub btnEditCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCustomer.Click
        ' The network ID is handed to the panel before it is shown for editing.
        UcCustomerPanel2.iNetworkIDm = iNetworkID
        pnlCustomerSearch.Visible = False
        UcCustomerPanel2.Visible = True
        pnlCustomerView.Visible = False
        pnlEditSearch.Visible = True
        btnEditCustomer.Enabled = False
        btnSearchCustomer.Enabled = True
        btnViewCustomer.Enabled = True
        UcCustomerPanel2.HideExistingCustomer = True
        UcCustomerPanel2.HideExistingMobile = True
        UcCustomerPanel2.HideCreditCard = True
        DisplayCustomerMandetoryFields()
    End Sub

    Private Sub btnSearchCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCustomer.Click
        pnlCustomerSearch.Visible = True
        UcCustomerPanel2.Visible = False
        pnlCustomerView.Visible = False
        btnEditCustomer.Enabled = True
        btnSearchCustomer.Enabled = False
        btnViewCustomer.Enabled = True
        ' Add stays disabled once a customer is selected, as in the other handlers.
        If iCustomerID <> Nothing Then
            UcCustomerSearch1.btnAdd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Locks the form to its designer size, then loads data and layout in order. When trackable
    ''' numbers are shown, earlier selections are restored from the Product objects in the Tags, and
    ''' the customer area opens in search or view mode.
    ''' </summary>
    Private Sub frmSaleConnectionWizardMVNO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.MinimumSize = New Size(Me.Width, Me.Height)
            Me.MaximumSize = New Size(Me.Width, Me.Height)
            ' SaleCustomer is assigned only when both an ID and a row exist; otherwise the
            ' customer area starts empty.
            If iCustomerID = 0 OrElse drSaleCustomer Is Nothing Then

            Else
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                Me.SaleCustomer = drSaleCustomer
            End If
            PopulateCreditLimit()
            OnLoad()
            ShowHideControlsOnUpdateConnection()
            Common.AlignForm("1", Me)
            HideUnwantedTabs()
            AssignTabOrder()
            ' cmbTariffSearch.Tag, cmbPhoneSearch.Tag and, after PopulateSimDetails,
            ' txtSelectedSIM.Tag must hold Product objects. If one is Nothing, the catch shows the
            ' error and the rest of load is skipped.
            If bshwTrackableNos = True Then
                Dim intPhone1, intPhone2, intSIM As Integer
                intPhone1 = CType(cmbTariffSearch.Tag, Product).pProductID
                intPhone2 = CType(cmbPhoneSearch.Tag, Product).pProductID
                cmbTariffSearch.SelectedValue = intPhone1
                cmbPhoneSearch.SelectedValue = intPhone2
                DisplayTrackableNumbers()
                DisplaySelectedDeviceTrackables()
                DisplaySelectedSIMTrackables()
                PopulateSimDetails(True, simPrice, True)
                intSIM = CType(txtSelectedSIM.Tag, Product).pProductID
                cmbSIM.SelectedValue = intSIM
            End If
            SetPreviousProofPanelHeight()
            SetFocusOnLoad()
            bFormLoaded = True
            SetBoltOnsWidth()
            UcCustomerPanel2.dtConnection = dtConnection
            UcCustomerPanel2.iConnectionDefinitionID = iConnectionDefinitionID
            AddPhoneTabpage()
            SetReferenceLebels(iConnectionDefinitionID)
            ' With no customer the wizard opens on the search panel; otherwise it opens on the
            ' HTML view with edit and search enabled.
            If iCustomerID = 0 Then
                pnlCustomerView.Visible = False
                UcCustomerPanel2.Visible = False
                pnlCustomerSearch.Visible = True
                pnlEditSearch.Visible = False
            Else
                pnlCustomerView.Visible = True
                UcCustomerPanel2.Visible = False
                pnlCustomerSearch.Visible = False
                pnlEditSearch.Visible = True
                btnEditCustomer.Enabled = True
                btnSearchCustomer.Enabled = True
                CreateHTML()
            End If
            UcCustomerPanel2.btnCustomerEdit2.Visible = False
            UcCustomerPanel2.btnCustomerSearch.Visible = False
            UcCustomerPanel2.HideExistingCustomer = True
            UcCustomerPanel2.HideExistingMobile = True
            UcCustomerPanel2.HideCreditCard = True
            ' A DBNull company setting counts as False. When the setting is True, the Add button
            ' starts disabled.
            If IIf(IsDBNull(Calritro.View.Common.cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")) = True, False, Calritro.View.Common.cSession.CompanyData.Tables(0).Rows(0)("SearchCustomerFirst")) = True Then
                UcCustomerSearch1.btnAdd.Enabled = False
            Else
                UcCustomerSearch1.btnAdd.Enabled = True
            End If
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Picking the tariff already held in the Tag does nothing. Picking -1 clears the Tag and
    ''' reruns TariffSelect without the restriction check. Any other pick, or a first pick with no
    ''' Tag, runs TariffSelect and then updates the restriction.
    ''' </summary>
    Private Sub cmbTariffSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTariffSearch.DropDownClosed
        Try

            If Not cmbTariffSearch.Tag Is Nothing Then
                Dim pdt As Product = CType(cmbTariffSearch.Tag, Product)
                If cmbTariffSearch.SelectedValue = pdt.pProductID Then
                    Exit Sub
                End If
                If cmbTariffSearch.SelectedValue = -1 Then
                    cmbTariffSearch.Tag = Nothing
                    TariffSelect()
                    Exit Sub
                End If

            End If
            TariffSelect()
            EnableDisableHandsetTariffRestriction()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


End Class
