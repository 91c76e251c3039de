' Runs the finish, cancel, scan, clear and customer-panel actions of the connection wizard form.
' btnOK_Click is the main path: it validates each area in a fixed order, may save the customer,
' runs credit-check and port-in checks for some e-business process IDs, copies the wizard state
' into fields, and hands those to whichever owner form opened the wizard. Customer actions go
' through UcCustomerPanel2 and keep iCustomerID and drSaleCustomer in step. Proof added in this
' session is cleared when the form is cancelled or closed by the user.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.View.Utility
Imports Calritro.View.Presenter
Imports System.Threading
Imports Calritro.Reports

Imports Calritro.PDFGenarator
Imports callarel.ClassViewPrePaidPayment
Imports System.Net.Sockets


Imports calritro.cardtransaction

Imports Calritro.View
Imports System.Net.Mail
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Declarations"
    'Commen Fields

    'Fields only for edit
    





#End Region

#Region "Event Procedure"

    ''' <summary>
    ''' The owner is only updated at the end, after every check has passed; each failing check
    ''' returns early and leaves DialogResult unset, so the wizard stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Records that the customer was saved in this click, so the block for existing customers
        ' further down does not save it a second time.
        Dim bIsCustomerCreatedFromConnectionWizard As Boolean = False
        btnOK.Tag = True
        ' The MRC threshold is copied to a retail owner before any validation, so the owner
        ' receives it even when this click fails.
        If TypeOf CalritroOwner Is frmRetailNew Then CType(CalritroOwner, frmRetailNew).cApplyMRCThreshold = ApplyMRCThreshold
        If ValidateTabsOnChange() = False Then
            Exit Sub
        End If

        ' bRemainingDaysAdded lets the remaining days of an upgraded connection be added only
        ' once. For example, if the renewal date is day 1 and 10 days remain, the first click
        ' moves it to day 11 and later clicks leave it at day 11.
        If bRemainingDaysAdded = False Then
            If tConnectionType = ConnectionTypes.UPGRADE Then
                Dim RemaingDays As Integer = mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, iConnectionID)
                bRemainingDaysAdded = True
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, RemaingDays, dtpConnectionRenewalDate.Value)
            End If
        End If

        ' Computed before services may be reloaded below; its result is only used at the dtService
        ' check.
        Dim blnFreeBoosterExists As Boolean = ValidateFreeBooster()


        ' Services are loaded only for new connections, only if GetServices has not run yet, and
        ' only when the user did not arrive from the credit-check tab.
        If (tConnectionType = ConnectionTypes.NEW_ = True) AndAlso bGetServicesMethodCalled = False AndAlso tpPreviousTabPage <> TabPages.tpCreditCheck Then
            Dim blnGetServiceResult As Boolean

            blnGetServiceResult = GetServices(True)

            ' A failed deposit calculation is ignored here, so CheckDeposit below still runs with
            ' whatever deposit is current.
            Try
                CalculateDeposit()
            Catch ex As Exception

            End Try

        End If

        If CheckDeposit() = False Then
            Exit Sub
        End If
        ' A new customer with no ID must pass validation and be saved before the connection checks
        ' run, so those checks can use the saved customer.
        If iCustomerID = 0 And UcCustomerPanel2.IsNewCustomer = True Then

            If ValidateCustomerBeforeSaveUsingControl() = True Then
                If UpdateCustomerUsingControl(True) = False Then
                    btnOK.Tag = False
                    Exit Sub
                End If
            Else
                btnOK.Tag = False
                Exit Sub
            End If
            bIsCustomerCreatedFromConnectionWizard = True

        End If

        ' Each of the following checks returns early and clears btnOK.Tag if it fails. The order
        ' matters: deposit and EU fee items are selected before insurance is validated.
        If ValidateConnection() = False Then
            btnOK.Tag = False
            Exit Sub
        End If

        If Validate3SaleBeforeFinish() = False Then
            btnOK.Tag = False
            Exit Sub
        End If

        If SelectDepItem() = False Then
            btnOK.Tag = False
            Exit Sub
        End If

        If SelectEuItem() = False Then
            btnOK.Tag = False
            Exit Sub
        End If


        If ValidateInsurance() = False Then
            btnOK.Tag = False
            Exit Sub
        End If
        ' An existing customer is re-validated and saved with the panel's current values, unless
        ' the customer was created earlier in this same click.
        If iCustomerID <> 0 Then
            If bIsCustomerCreatedFromConnectionWizard = False Then
                If ValidateCustomerBeforeSaveUsingControl() = True Then
                    If UpdateCustomerUsingControl(True) = False Then
                        btnOK.Tag = False
                        Exit Sub
                    End If
                Else
                    btnOK.Tag = False
                    Exit Sub
                End If
            End If
        End If

        ' For ID 11 the credit check is skipped on a manual sale; IDs 13 and
        ' EE_EBUSINESS_PROCESS_ID below are checked whether the sale is manual or not.
        If bIsManualSale = False Then
            If intTariffEbusinessProcessID = 11 Then   'credit check for plan-tariff
                If ValidateCreditCheck(True) = False Then
                    Exit Sub
                End If
            End If
        End If

        If intTariffEbusinessProcessID = 13 Then   'credit check for airtime
            If ValidateCreditCheck(True) = False Then
                Exit Sub
            End If
        End If

        If intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
            If ValidateCreditCheck(True) = False Then
                Exit Sub
            End If
        End If

        ' If services are loaded and ValidateFreeBooster returned False, the click ends here with
        ' no message from this method.
        If Not dtService Is Nothing Then
            If dtService.Rows.Count > 0 AndAlso blnFreeBoosterExists = False Then
                Exit Sub
            End If
        End If

        ''validate add line intention to port field if port data is found
        If txtExistingPortPhoneNo.Text.Trim <> "" And txtPACNumber.Text.Trim <> "" Then
            ' Port-in is validated only when both an existing number and a PAC are given, the
            ' selected tariff's product row has ConnectionTypeID 1, and the tariff uses one of the
            ' three credit-checked process IDs.
            Dim drSelectedService() As DataRow
            If Not cmbTariffSearch.Tag Is Nothing Then
                drSelectedService = dtProduct.Select("ProductID=" & cmbTariffSearch.Tag.pProductID)
            End If
            If drSelectedService.Length > 0 Then
                If (intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Or intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) And drSelectedService(0)("ConnectionTypeID") = 1 Then
                    ' Set to True before ValidateAddintentionToPort; the port-in details are only
                    ' checked if it is still True after that call returns.
                    mboolWaitResponse = True
                    If ValidateAddintentionToPort() Then
                        If mboolWaitResponse = True Then
                            ' The progress window runs on its own thread and reads these shared
                            ' globals. Setting gbAbortPregressThread to True on either result is
                            ' what tells it to close.
                            gbAbortPregressThread = False
                            gsProgressMessage = "Validate port-in details..."
                            gbShowTPointLog = False
                            Dim thVal As New Thread(AddressOf ShowProgressWindow)
                            thVal.Start()
                            If Not ValidatePortinDetails(iNetworkID) Then
                                gbAbortPregressThread = True
                                mboolWaitResponse = False
                                Exit Sub
                            End If
                        End If
                        gbAbortPregressThread = True
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' These calls copy the wizard's selections into the fields that are handed to the owner
        ' below.
        SetServicesFeatures()
        SetConnectionData()
        SetConnectionComponentData()
        SetConnectionProofData()
        SetConnectionDataWithProofReviewStatus()

        SetCreditCheckDetails()

        ' These four calls set the mbool print and checkbox flags that are passed to the owner.
        HasNetworkSale()
        SetInvoiceCheckBox()
        SetInsuranceCheckBox()
        SetCashBackCheckBox()

        ' The two owner types get different data: frmSale takes checkbox flags, while frmRetailNew
        ' takes print flags and also receives the EU fee, the credit check result and the existing
        ' numbers.
        If TypeOf CalritroOwner Is frmSale Then
            CType(CalritroOwner, frmSale).SaleCustomer = drSaleCustomer
            CType(CalritroOwner, frmSale).CustomerDetails = mdsCustomerReturn
            CType(CalritroOwner, frmSale).IsConnectionEdit = bIsEditConnection

            ' IsConnection is True only while the product and trackable item selections are
            ' assigned, and is reset straight after.
            CType(CalritroOwner, frmSale).IsConnection = True
            CType(CalritroOwner, frmSale).SelectedProductIDs(iConnectionID, mbDealItem) = iProductIDs
            CType(CalritroOwner, frmSale).SelectedTrackableItemIDs(mbDealItem) = iTrackableItemIDs
            CType(CalritroOwner, frmSale).IsConnection = False
            CType(CalritroOwner, frmSale).SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
            CType(CalritroOwner, frmSale).AddDepositItem(mdrDeositItem)

            CType(CalritroOwner, frmSale).HasNetworkSale = mboolHasNetworkSale
            CType(CalritroOwner, frmSale).SetInvoiceCheckBox = mboolSetInvoiceCheckBox
            CType(CalritroOwner, frmSale).SetInsuranceCheckBox = mboolSetInsuranceCheckBox
            CType(CalritroOwner, frmSale).SetCashBackCheckBox = mboolSetCashbackCheckBox
        ElseIf TypeOf CalritroOwner Is frmRetailNew Then
            CType(CalritroOwner, frmRetailNew).SaleCustomer = drSaleCustomer
            CType(CalritroOwner, frmRetailNew).CustomerDetails = mdsCustomerReturn
            CType(CalritroOwner, frmRetailNew).IsConnectionEdit = bIsEditConnection

            CType(CalritroOwner, frmRetailNew).IsConnection = True
            CType(CalritroOwner, frmRetailNew).SelectedProductIDs(iConnectionID, mbDealItem) = iProductIDs
            CType(CalritroOwner, frmRetailNew).SelectedTrackableItemIDs(mbDealItem) = iTrackableItemIDs
            CType(CalritroOwner, frmRetailNew).IsConnection = False
            CType(CalritroOwner, frmRetailNew).SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
            CType(CalritroOwner, frmRetailNew).AddDepositItem(mdrDeositItem)
            CType(CalritroOwner, frmRetailNew).AddEuFeeItem(mEuFee)

            CType(CalritroOwner, frmRetailNew).AddCreditCheckResult(mCreditCheckDetails)

            CType(CalritroOwner, frmRetailNew).PrintConnection = mboolHasNetworkSale
            CType(CalritroOwner, frmRetailNew).PrintInvoice = mboolSetInvoiceCheckBox
            CType(CalritroOwner, frmRetailNew).PrintCashback = mboolSetCashbackCheckBox
            CType(CalritroOwner, frmRetailNew).NetworkExistingNumbers = GetExistingPhoneNumberList()

        End If
        ' Setting DialogResult on the modal dialog closes it and reports OK to the owner.
        btnOK.Tag = False
        DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' DialogResult Abort tells the owner that the wizard was cancelled rather than finished.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Newly added proof is cleared only when Validate3SaleBeforeCancel lets the form close.
            If Validate3SaleBeforeCancel() = False Then
                Exit Sub
            End If
            ClearNewlyAddedProof()

            DialogResult = DialogResult.Abort
            Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only scan box does nothing.
    ''' </summary>
    Private Sub btnScanSerial_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If txtScanSerial.Text.Trim <> "" Then
                OnSerialNoScan()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnScanProductCode_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If txtSacnProductCode.Text.Trim <> "" Then
                ScanInBarCode(txtSacnProductCode.Text.Trim)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 of cmbInsurance means no insurance is chosen, so there is nothing to view.
    ''' </summary>
    Private Sub btnViewInsurance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewInsurance.Click
        Try
            Dim iIndex As Integer = 0
            If cmbInsurance.SelectedIndex = 0 Then
                Exit Sub
            Else
                iIndex = cmbInsurance.SelectedIndex
                Dim ioSupplierID As Integer = CType(cmbInsurance.Items(iIndex), cListItems).ID
                Dim dcSIMDeposit As Decimal
                Dim iSupplierID As Integer
                ' An existing connection that is being loaded uses GetSupplier; a new selection
                ' uses GetRestrictedSupplier. Both are given the insurance item's ID and return
                ' the supplier ID used to build the insurance data.
                If bIsLoadingConnection = True Then
                    iSupplierID = GetSupplier(ioSupplierID, dcSIMDeposit, 0D)
                Else
                    iSupplierID = GetRestrictedSupplier(ioSupplierID, dcSIMDeposit, 0, 0D)
                End If
                Dim oProduct As Product = CType(CType(cmbInsurance.Items(iIndex), cListItems).ItemData, Product)
                Dim iEbusinessProcessID As Integer = oProduct.pEBusinessProcessID
                If cmbInsurance.SelectedIndex <> 0 Then
                    oInsurance = SetInsuranceData(iEbusinessProcessID, ioSupplierID, iSupplierID)
                    ' The insurance dialog is modal and is disposed once it closes; oInsurance
                    ' keeps the data it was given.
                    Dim dlg As New frmInsurance(oInsurance, drSaleCustomer)
                    dlg.CalritroOwner = Me
                    dlg.ShowDialog()
                    dlg.Dispose()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClearDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearDevice.Click
        Try
            txtSelectedDevice.Clear()
            cmbPhoneSearch.Tag = Nothing
            ' A SelectedValue of -1 leaves the combo with no matching item, which matches the
            ' cleared Tag.
            cmbPhoneSearch.SelectedValue = -1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the SIM also clears both phone number boxes, because the number belongs to the SIM.
    ''' </summary>
    Private Sub btnClearSIM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearSIM.Click
        Try
            txtSelectedSIM.Clear()
            txtSelectedSIM.Tag = Nothing
            cmbSIM.SelectedValue = -1
            txtPhoneNo.Clear()
            txtRePhoneNo.Clear()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub OnCustomerSearch_Click()
        Try
            Dim dlg As New frmCustomerSearch()
            dlg.CalritroOwner = Me
            dlg.StartPosition = FormStartPosition.CenterParent

            If mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True Then
                dlg.ShowDialog()
            Else
                dlg.ShowDialog()
            End If
            dlg.Dispose()


            ' intExistCustomerCheck stores the last customer ID that was looked up, so searching
            ' the same customer again does not call the web service again.
            If iCustomerID <> intExistCustomerCheck Then
                If intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                    Dim dsCustomer As DataSet = oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                    If dsCustomer IsNot Nothing Then
                        ' Only the first connection row's PhoneNumber is shown, and a DBNull value
                        ' becomes an empty string.
                        If dsCustomer.Tables("tblConnection").Rows.Count > 0 Then
                            UcCustomerPanel2.IsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                            UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsCustomer.Tables("tblConnection").Rows(0)("PhoneNumber")) = True, "", dsCustomer.Tables("tblConnection").Rows(0)("PhoneNumber"))
                        Else
                            UcCustomerPanel2.IsExistingCustomer = False
                            intExistCustomerCheck = iCustomerID
                            UcCustomerPanel2.ExistingPhoneNumber = ""
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' The exception is passed up to UcCustomerPanel2_CustomerSearch, which shows it in a
            ' message box.
            Throw ex
        End Try
    End Sub

    Private Sub OnNewCustomer_Click()
        Try


            UcCustomerPanel2.CreateNewcustomer()
            ' The form's customer ID and row are taken from the panel, so the rest of the wizard
            ' uses the new customer.
            Me.iCustomerID = UcCustomerPanel2.CustomerID
            Me.SaleCustomer = UcCustomerPanel2.CustomerRow

            ' Once the customer has an ID, the add button is disabled so the same customer cannot
            ' be added twice.
            If Not (iCustomerID = 0) Then
                Me.UcCustomerSearch1.btnAdd.Enabled = False
            End If

            If tConnectionType = ConnectionTypes.UPGRADE Then
                UcCustomerPanel2.HideCreditCard = True
                UcCustomerPanel2.ShowOwnsCreditCard = False
            End If

            ' The birth date defaults to 1 January of the year 18 years before the current one
            ' (year Y gives Y−18) and is left unchecked, so the user must still set it.
            UcCustomerPanel2.DOB = New Date(Integer.Parse(Date.Now.Year.ToString) - 18, 1, 1)
            UcCustomerPanel2.dtpBirthDate.Checked = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub UcCustomerPanel2_CustomerSearch(ByVal sender As Object, ByVal e As EventArgs) Handles UcCustomerPanel2.CustomerSearch
        Try
            OnCustomerSearch_Click()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub UcCustomerPanel2_MoreInfo(ByVal sender As Object, ByVal e As EventArgs) Handles UcCustomerPanel2.MoreInfo
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The customer is saved before the details form opens: a new customer only if it
            ' passes validation, and an existing one whenever a row is loaded.
            If Me.iCustomerID = 0 And UcCustomerPanel2.IsNewCustomer = True Then
                If ValidateCustomerBeforeSaveUsingControl() = True Then
                    UpdateCustomerUsingControl(True)
                End If
            Else
                If iCustomerID > 0 AndAlso Not drSaleCustomer Is Nothing Then
                    UpdateCustomerUsingControl(True)
                End If
            End If
            Me.Cursor = Cursors.Arrow


            ' If no customer row exists, for example because a new customer failed validation, the
            ' details form is not opened.
            If Not drSaleCustomer Is Nothing Then
                Dim dlg As New frmCustomer()

                If bCustomerMandetoryFieldValidation Then
                    dlg.CustomerMandetoryValidationLevel = MandetoryFieldLevel()
                End If

                dlg.CustomerID = drSaleCustomer.Item("CustomerID")
                dlg.CalritroOwner = Me
                dlg.StartPosition = FormStartPosition.CenterParent
                dlg.ShowDialog()
                dlg.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub UcCustomerPanel2_NewCustomer(ByVal sender As Object, ByVal e As EventArgs) Handles UcCustomerPanel2.NewCustomer
        Try
            OnNewCustomer_Click()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmSaleConnectionWizardEE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Proof is cleared only when the close reason is UserClosing; other close reasons keep it.
        If e.CloseReason = CloseReason.UserClosing Then
            ClearNewlyAddedProof()
        End If
    End Sub

#End Region
End Class
