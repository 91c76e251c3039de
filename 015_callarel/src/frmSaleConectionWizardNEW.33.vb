' Runs the customer tab, the checkout step, form load and the tariff drop-down of the sale
' connection wizard. Customer buttons and panel events go through OnCustomerSearch_Click and
' OnNewCustomer_Click, which set iCustomerID and the sale customer row. Checkout calls
' OnGoToSaleOrder, which runs its checks in a fixed order, hands the results to the owning frmSale
' or frmRetailNew and sets DialogResult. Long remote calls show a progress window on a separate
' thread, driven by the shared mCommon fields gbAbortPregressThread and gsProgressMessage. Option
' Compare Text makes this file's VB "=" and "<>" string comparisons case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Data
Imports Calritro.View.Common


Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Resets the SIM choice by clearing the selected SIM box and its Tag, which load code reads
    ''' back as a Product, deselecting cmbSIM and emptying both phone number boxes.
    ''' </summary>
    Private Sub btnClearSIM_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            txtSelectedSIM.Clear()
            txtSelectedSIM.Tag = Nothing
            ' -1 stands for "nothing selected", the same value the tariff drop-down handler treats
            ' as a cleared choice.
            cmbSIM.SelectedValue = -1
            txtPhoneNo.Clear()
            txtRePhoneNo.Clear()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Customer Tab"

    ''' <summary>
    ''' Opens the customer search dialog owned by this form, then compares iCustomerID as it stands
    ''' once the dialog closes with the customer the network registration was made for. Exceptions
    ''' go to the caller, which shows them.
    ''' </summary>
    Private Sub OnCustomerSearch_Click()
        Try
            Dim fCustomerSearch As New frmCustomerSearch
            fCustomerSearch.CalritroOwner = Me
            fCustomerSearch.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            ' A passed credit check or prepay registration is tied to the current customer, so the
            ' user is warned before choosing another one.
            If mboolCreditCheckSucsess Or mboolPrePayRegisterSucess Then
                mCommon.MsgBox("Changing the Customer will automatically cancel the current network registration." & vbNewLine & "You will also need to perform the credit check again.", MsgBoxStyle.Information, "calritro connect")
                fCustomerSearch.ShowDialog()

                ' The registration is cancelled only when the chosen customer really differs.
                ' Picking the same customer again keeps the registration and the credit check.
                If mintRegisteredCustomerID <> iCustomerID Then
                    mboolAddressHistorySucsessfullyCreated = False

                    ' The abort flag and message must be set before the thread starts, because the
                    ' progress window reads these shared fields.
                    mCommon.gbAbortPregressThread = False
                    mCommon.gsProgressMessage = "Cancelling network registration..."
                    Dim ptshtreadCancel As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    ptshtreadCancel.Start()
                    Try
                        ' The Finally block tells the progress window to stop even if the cancel
                        ' call throws. The exception still reaches the outer handler.
                        Cancle3Sale(iNetworkID, "NOTRQ")
                    Finally
                        mCommon.gbAbortPregressThread = True
                    End Try

                    ManuallyReset()
                End If
            Else
                fCustomerSearch.ShowDialog()
            End If
            ' Reached after either ShowDialog branch, so the dialog is disposed whether or not a
            ' warning was shown.
            fCustomerSearch.Dispose()

            ' The existing-customer lookup runs only for eBusiness process 13 and only when the
            ' customer differs from the last one checked. Example: with intExistCustomerCheck 0
            ' and customer 42 the service is called and 42 is stored, so a second search that
            ' returns 42 skips the call.
            If iCustomerID <> intExistCustomerCheck AndAlso intEBusinessProcessID = 13 Then
                Dim r As DataSet = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                ' A null DataSet changes nothing and leaves intExistCustomerCheck as it was, so
                ' the next search retries the lookup.
                If Not r Is Nothing Then
                    If r.Tables("tblConnection").Rows.Count > 0 Then
                        UcCustomerPanel2.IsExistingCustomer = True
                        intExistCustomerCheck = iCustomerID
                        ' The phone number comes from the first tblConnection row. A DBNull value
                        ' becomes an empty string.
                        UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(r.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", r.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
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
    ''' Creates the customer in the panel, then copies the panel's CustomerID and row into the form.
    ''' A non-zero ID disables Add so a second customer can't be created.
    ''' </summary>
    Private Sub OnNewCustomer_Click()
        Try
            UcCustomerPanel2.CreateNewcustomer()
            iCustomerID = UcCustomerPanel2.CustomerID
            Me.SaleCustomer = UcCustomerPanel2.CustomerRow

            If iCustomerID <> 0 Then UcCustomerSearch1.btnAdd.Enabled = False

            UcCustomerPanel2.HideExistingCustomer = True
            UcCustomerPanel2.HideExistingMobile = True
            UcCustomerPanel2.HideCreditCard = True

            ' Defaults the date of birth to 1 January of the year 18 years before the current one.
            UcCustomerPanel2.DOB = New DateTime(Integer.Parse(DateTime.Now.Year.ToString()) - 18, 1, 1)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Catches and shows the exceptions that OnCustomerSearch_Click passes up.
    ''' </summary>
    Private Sub UcCustomerPanel2_CustomerSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            OnCustomerSearch_Click()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub UcCustomerPanel2_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs)
    End Sub

    ''' <summary>
    ''' Saves the customer before opening the full customer form. An unsaved new customer (ID 0) is
    ''' validated first, and an existing customer with a row is saved as is.
    ''' </summary>
    Private Sub UcCustomerPanel2_MoreInfo(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor

            If iCustomerID = 0 And UcCustomerPanel2.IsNewCustomer Then
                If ValidateCustomerBeforeSaveUsingControl() Then
                    UpdateCustomerUsingControl(True)

                End If
            ElseIf iCustomerID > 0 AndAlso Not drSaleCustomer Is Nothing Then
                UpdateCustomerUsingControl(True)

            End If

            Me.Cursor = Cursors.Arrow

            ' frmCustomer opens only when a customer row exists, so a failed validation above
            ' shows no dialog.
            If Not drSaleCustomer Is Nothing Then
                Dim fCustomer As New frmCustomer()
                ' The mandatory-field level is passed only when mandatory validation is switched
                ' on.
                If bCustomerMandetoryFieldValidation Then
                    fCustomer.CustomerMandetoryValidationLevel = MandetoryFieldLevel()
                End If
                fCustomer.CustomerID = CInt(drSaleCustomer("CustomerID"))
                fCustomer.CalritroOwner = Me
                fCustomer.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
                fCustomer.ShowDialog()
                fCustomer.Dispose()
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Catches and shows any exception from creating the new customer.
    ''' </summary>
    Private Sub UcCustomerPanel2_NewCustomer(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            OnNewCustomer_Click()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Go To Sale Order"

    ''' <summary>
    ''' Runs every checkout check in a fixed order and stops at the first failure, returning False.
    ''' Only when all pass are the connection details handed to the owning form, the payment choice
    ''' saved and DialogResult set to OK. Any exception is passed to the caller, with no message
    ''' shown here.
    ''' </summary>
    Private Function OnGoToSaleOrder() As Boolean

        Dim drDocumentTypes() As Data.DataRow

        Try

            Dim boolNewCustomerCreated As Boolean = False
            ' btnOK.Tag stays True while checkout runs. Most failure exits and the success path
            ' set it back to False, but the insurance prompt, credit check and port-in exits
            ' return without touching it.
            btnOK.Tag = True

            ' For upgrades, the days left on the existing connection are added to the renewal date
            ' only once. bRemainingDaysAdded guards this, so a retry after a failed check does not
            ' add them again. Example: a renewal date D with 30 days left becomes D+30 and stays
            ' D+30 on a retry.
            If Not bRemainingDaysAdded And tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                Dim val = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)

                bRemainingDaysAdded = True
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, val, dtpConnectionRenewalDate.Value)


            End If
            'Update Customer
            'on new customer click update customer for CustomerID
            If iCustomerID = 0 And UcCustomerPanel2.IsNewCustomer Then
                ' A new customer is saved before the connection checks. boolNewCustomerCreated
                ' then stops the later Add Customer step from saving it a second time.
                If ValidateCustomerBeforeSaveUsingControl() Then
                    If Not UpdateCustomerUsingControl(True) Then
                        btnOK.Tag = False
                        Return False
                    End If
                Else
                    btnOK.Tag = False
                    Return False
                End If
                boolNewCustomerCreated = True
            End If

            ' The checks run in this order: connection, 3 sale, deposit item, insurance prompt,
            ' insurance. The first failure ends checkout.
            If ValidateConnection() = False Then 'Connection Validation
                btnOK.Tag = False
                Return False
            End If

            If Validate3SaleBeforeFinish() = False Then
                btnOK.Tag = False
                Return False
            End If

            If SelectDepItem() = False Then
                btnOK.Tag = False
                Return False
            End If
            If InsuranceMessagePrompt() = False Then
                Return False
            End If
            If ValidateInsurance() = False Then
                btnOK.Tag = False
                Return False
            End If

            'Add Customer
            If iCustomerID = 0 Then
                ' Covers an ID of 0 when the panel did not flag a new customer. This customer is
                ' saved only after all the checks above pass.
                If boolNewCustomerCreated = False Then
                    If ValidateCustomerBeforeSaveUsingControl() Then
                        If UpdateCustomerUsingControl(True) = False Then
                            btnOK.Tag = False
                            Return False
                        End If
                    Else
                        btnOK.Tag = False
                        Return False
                    End If
                End If

            End If

            ' For process 11 the credit check is skipped for manual sales or when the
            ' manual-without-connect box is ticked. For process 13 it always runs.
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

            'Port In Validation
            If txtExistingPortPhoneNo.Text.Trim <> "" And txtPACNumber.Text.Trim <> "" Then
                'find the port in process id
                If chkManualCreditCheckWithoutConnect.Checked = False Then
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        ' Finds the chosen tariff's product row so its ConnectionTypeID can decide
                        ' whether port-in checks apply.
                        drDocumentTypes = dtProduct.Select("ProductID=" & cmbTariffSearch.Tag.pProductID)
                    End If

                    If drDocumentTypes.Length > 0 Then

                        ' Port-in is checked for process 11, or for process 13 when the tariff's
                        ' ConnectionTypeID is 1.
                        If intTariffEbusinessProcessID = 11 Or (intTariffEbusinessProcessID = 13 And drDocumentTypes(0).Item("ConnectionTypeID") = 1) Then

                            ' Set before ValidateAddintentionToPort, and the remote port-in check
                            ' below runs only if the flag is still True after that call.
                            mboolWaitResponse = True

                            If ValidateAddintentionToPort() Then
                                If mboolWaitResponse Then
                                    mCommon.gbAbortPregressThread = False
                                    mCommon.gsProgressMessage = "Validate port-in details..."
                                    mCommon.gbShowTPointLog = False
                                    Dim thread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                                    thread.Start()
                                    Try
                                        ' Every exit from the remote check sets the abort flag: a
                                        ' False result, a rethrown exception, and success at the
                                        ' line after the block.
                                        If Not ValidatePortinDetails(iNetworkID) Then
                                            mCommon.gbAbortPregressThread = True
                                            mboolWaitResponse = False
                                            Return False
                                        End If
                                    Catch
                                        mCommon.gbAbortPregressThread = True
                                        Throw
                                    End Try
                                End If
                                mCommon.gbAbortPregressThread = True
                            Else
                                Return False
                            End If


                        End If


                    End If
                End If

            End If

            ' These steps run only after every check has passed, and before the hand-off to the
            ' owner below.
            SetConnectionData()

            SetConnectionComponentData()

            SetConnectionProofData()
            SetConnectionDataWithProofReviewStatus()
            SetCreditCheckDetails()
            HasNetworkSale()
            SetInvoiceCheckBox()
            SetInsuranceCheckBox()
            SetCashBackCheckBox()

            ' Only frmSale and frmRetailNew owners receive data. Any other owner still gets
            ' DialogResult OK and a True result.
            If TypeOf CalritroOwner Is frmSale Then
                DirectCast(CalritroOwner, frmSale).SaleCustomer = drSaleCustomer
                DirectCast(CalritroOwner, frmSale).CustomerDetails = mdsCustomerReturn
                DirectCast(CalritroOwner, frmSale).IsConnectionEdit = bIsEditConnection
                ' IsConnection is set True around the product and trackable item setters and back
                ' to False straight after, so those two indexed setters run in connection mode.
                DirectCast(CalritroOwner, frmSale).IsConnection = True
                DirectCast(CalritroOwner, frmSale).SelectedProductIDs(iConnectionID, mbDealItem, False) = iProductIDs
                DirectCast(CalritroOwner, frmSale).SelectedTrackableItemIDs(mbDealItem, False) = iTrackableItemIDs
                DirectCast(CalritroOwner, frmSale).IsConnection = False
                DirectCast(CalritroOwner, frmSale).SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
                DirectCast(CalritroOwner, frmSale).AddDepositItem(mdrDeositItem)
                DirectCast(CalritroOwner, frmSale).HasNetworkSale = mboolHasNetworkSale
                DirectCast(CalritroOwner, frmSale).SetInvoiceCheckBox = mboolSetInvoiceCheckBox
                DirectCast(CalritroOwner, frmSale).SetInsuranceCheckBox = mboolSetInsuranceCheckBox
                DirectCast(CalritroOwner, frmSale).SetCashBackCheckBox = mboolSetCashbackCheckBox
            ElseIf TypeOf CalritroOwner Is frmRetailNew Then
                DirectCast(CalritroOwner, frmRetailNew).SaleCustomer = drSaleCustomer
                DirectCast(CalritroOwner, frmRetailNew).CustomerDetails = mdsCustomerReturn
                DirectCast(CalritroOwner, frmRetailNew).IsConnectionEdit = bIsEditConnection
                DirectCast(CalritroOwner, frmRetailNew).IsConnection = True
                DirectCast(CalritroOwner, frmRetailNew).SelectedProductIDs(iConnectionID, mbDealItem, False) = iProductIDs
                DirectCast(CalritroOwner, frmRetailNew).SelectedTrackableItemIDs(mbDealItem, False) = iTrackableItemIDs
                DirectCast(CalritroOwner, frmRetailNew).IsConnection = False
                DirectCast(CalritroOwner, frmRetailNew).SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
                DirectCast(CalritroOwner, frmRetailNew).AddDepositItem(mdrDeositItem)
                DirectCast(CalritroOwner, frmRetailNew).PrintConnection = mboolHasNetworkSale
                DirectCast(CalritroOwner, frmRetailNew).PrintInvoice = mboolSetInvoiceCheckBox
                DirectCast(CalritroOwner, frmRetailNew).PrintCashback = mboolSetCashbackCheckBox
            End If

            btnOK.Tag = False

            My.Computer.Registry.CurrentUser.CreateSubKey("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\calritro\SaleConnectionWizard")
            ' Stores the payment choice as "Invoice" or "DirectDebit" under the VB and VBA Program
            ' Settings key, the location GetSetting reads for app "calritro" and section
            ' "SaleConnectionWizard".
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\calritro\SaleConnectionWizard", "CreditCheckPaymentBy", IIf(optInvoice.Checked, "Invoice", "DirectDebit"))


            ' ShowDialog callers see OK only once every check and the hand-off have finished.
            DialogResult = Windows.Forms.DialogResult.OK

            Return True

        Catch ex As Exception
            ' Passed to the caller: the checkout handler shows the missing-proof prompt for an
            ' index error and passes any other on.
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Check out button click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCheckout_Click(ByVal sender As System.Object, ByVal e As EventArgs)


        ' On success the wizard hides, and a frmRetailNew owner is told the sale order is
        ' complete. Errors from OnGoToSaleOrder arrive here.
        Try

            Dim result = OnGoToSaleOrder()

            If result = True Then
                Hide()
                If (TypeOf CalritroOwner Is frmRetailNew) Then
                    DirectCast(CalritroOwner, frmRetailNew).OnSaleOrderComplete()
                End If
            End If

        Catch ex As Exception
            ' String.Contains is not affected by Option Compare Text, so the match is
            ' case-sensitive: "index" matches but "Index" does not. Any other error is rethrown
            ' and does not reach Me.Close.
            If ex.Message.ToString().Contains("index") Then
                mCommon.MsgBox("Please select a proof before checkout!.", MsgBoxStyle.Information, "calritro connect")
            Else
                Throw ex
            End If

            ' Closes the wizard after the proof prompt, which discards the checkout attempt.
            Me.Close()
        End Try

    End Sub

#End Region

#Region "Customer Search Events"

    Private Sub UcCustomerSearch1_CustomerSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the company requires a search first, at least one of mobile number, postcode or
        ' surname must be filled in. Each empty test is case-insensitive under Option Compare
        ' Text.
        If cSession.SearchCustomerFirst And (Me.UcCustomerSearch1.PostCode = "" And Me.UcCustomerSearch1.Surname = "" And Me.UcCustomerSearch1.MobileNo = "") Then
            mCommon.MsgBox("Please enter mobile no,postcode or surname.", MsgBoxStyle.Information, "calritro connect")
        Else
            Search()
        End If
    End Sub

    ''' <summary>
    ''' Creates the customer, then switches to the editable panel with edit disabled and search and
    ''' view enabled. Add stays disabled so only one new customer is made.
    ''' </summary>
    Private Sub UcCustomerSearch1_NewCustomer(ByVal sender As Object, ByVal e As System.EventArgs)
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
            UcCustomerPanel2.DOB = New DateTime(Integer.Parse(DateTime.Now.Year.ToString()) - 18, 1, 1)

            ' Mandatory fields are marked only once the edit panel is visible.
            DisplayCustomerMandetoryFields()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the read-only customer view, and CreateHTML fills it from the current customer.
    ''' </summary>
    Private Sub btnViewCustomer_Click(ByVal sender As Object, ByVal e As EventArgs)
        pnlCustomerSearch.Visible = False
        UcCustomerPanel2.Visible = False
        pnlCustomerView.Visible = True
        btnEditCustomer.Enabled = True
        btnSearchCustomer.Enabled = True
        btnViewCustomer.Enabled = False

        CreateHTML()
    End Sub

    Private Sub btnEditCustomer_Click(ByVal sender As Object, ByVal e As EventArgs)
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

    Private Sub btnSearchCustomer_Click(ByVal sender As Object, ByVal e As EventArgs)
        pnlCustomerSearch.Visible = True
        UcCustomerPanel2.Visible = False
        pnlCustomerView.Visible = False
        btnEditCustomer.Enabled = True
        btnSearchCustomer.Enabled = False
        btnViewCustomer.Enabled = True
        ' Once a customer is chosen, returning to search keeps Add disabled.
        If iCustomerID <> 0 Then UcCustomerSearch1.btnAdd.Enabled = False
    End Sub

#End Region

#Region "frmSaleConectionWizardNEW Events"
    ''' <summary>
    ''' Fixes the form size, sets up the customer and tabs, restores any chosen tariff, handset and
    ''' SIM, picks the customer panel from iCustomerID, and then preselects a product. Exceptions
    ''' are shown as a critical message.
    ''' </summary>
    Private Sub frmSaleConectionWizardNEW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Setting the minimum and maximum to the current size stops the user resizing the
            ' form.
            MinimumSize = New Size(Width, Height)
            MaximumSize = New Size(Width, Height)
            Dim iProductTypeID As Integer
            Dim iTariffProudctID As Integer
            Dim iPhoneHandsetProductID As Integer
            If Not iProductID = 0 Then
                ' Uses the first product row matching iProductID, and the product type later picks
                ' the preselect branch.
                iProductTypeID = dtProduct.Select("ProductID=" & iProductID)(0).Item("ProductTypeID")
            End If
            ' Default address settings are applied to the panel only when both a customer ID and a
            ' row exist.
            If iCustomerID <> 0 AndAlso Not drSaleCustomer Is Nothing Then
                UcCustomerPanel2.SetCustomerDefaultAddressSettings()
                Me.SaleCustomer = drSaleCustomer
            End If
            OnLoad()
            ShowHideControlsOnUpdateConnection()
            Common.AlignForm("1", Me)
            HideUnwantedTabs()
            AssignTabOrder()

            'Show hide trackable numbers
            If bshwTrackableNos Then
                ' Restoring trackables expects the tariff, phone and SIM Tags to hold Product
                ' objects, and DirectCast throws if they don't.
                iTariffProudctID = DirectCast(cmbTariffSearch.Tag, Product).pProductID
                iPhoneHandsetProductID = DirectCast(cmbPhoneSearch.Tag, Product).pProductID
                cmbTariffSearch.SelectedValue = iTariffProudctID
                cmbPhoneSearch.SelectedValue = iPhoneHandsetProductID
                DisplayTrackableNumbers()

                'Display selected trackable numbers
                DisplaySelectedDeviceTrackables()
                DisplaySelectedSIMTrackables()

                'Set the selected sim
                PopulateSimDetails(True, simPrice, True)
                Dim iSimProductID As Integer = DirectCast(txtSelectedSIM.Tag, Product).pProductID
                cmbSIM.SelectedValue = iSimProductID
            End If

            SetPreviousProofPanelHeight()
            SetFocusOnLoad()
            bFormLoaded = True
            SetBoltOnsWidth()

            UcCustomerPanel2.dtConnection = dtConnection
            UcCustomerPanel2.iConnectionDefinitionID = iConnectionDefinitionID
            AddPhoneTabpage()

            SetReferenceLebels(iConnectionDefinitionID)

            ' With no customer the search panel opens; otherwise the read-only view is built
            ' straight away.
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

            ' A DBNull SearchCustomerFirst is read as False, so Add is then enabled.
            If IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("SearchCustomerFirst")) = True, False, cSession.CompanyData.Tables(0).Rows(0).Item("SearchCustomerFirst")) Then
                UcCustomerSearch1.btnAdd.Enabled = False
            Else
                UcCustomerSearch1.btnAdd.Enabled = True
            End If

            ' A scanned serial takes priority over iProductID. Otherwise type 1 selects a handset,
            ' 2 or 3 a tariff, and 5 a SIM.
            If txtScanSerial.Text <> String.Empty Then
                OnSerialNoScan()
            ElseIf Not iProductID = 0 Then
                If iProductTypeID = 1 Then
                    cmbPhoneSearch.SelectedValue = iProductID
                    Handsetselect()
                    EnableDisableHandsetTariffRestriction()
                ElseIf iProductTypeID = 2 Or iProductTypeID = 3 Then
                    cmbTariffSearch.SelectedValue = iProductID
                    TariffSelect()
                    EnableDisableHandsetTariffRestriction()
                ElseIf iProductTypeID = 5 Then
                    cmbSIM.SelectedValue = iProductID
                    SelectSim()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to a real change of tariff. Example: with Tag product 7, choosing 7 again exits;
    ''' choosing -1 clears the Tag and runs TariffSelect without the restriction update; choosing 9
    ''' runs TariffSelect and then EnableDisableHandsetTariffRestriction.
    ''' </summary>
    Private Sub cmbTariffSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Not cmbTariffSearch.Tag Is Nothing Then
                Dim selectedTariff As Product = cmbTariffSearch.Tag
                If cmbTariffSearch.SelectedValue = selectedTariff.pProductID Then
                    Exit Sub
                ElseIf cmbTariffSearch.SelectedValue = -1 Then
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
#End Region

End Class
