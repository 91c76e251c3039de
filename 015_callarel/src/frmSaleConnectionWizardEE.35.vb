' Drives the load and product-selection logic of a sale-connection wizard form, a partial class
' built on frmBase, that uses the EE network and e-business process constants. The Load handler
' shapes the form by connection type (new, migrate, upgrade, change handset) and by whether an
' existing connection is being edited, restoring tariff, handset, SIM, offer and service state
' from dtConnection and from the Product objects held in the combo Tags. The tariff and handset
' combos share one pattern: a DropDownClosed or Enter-key handler compares SelectedValue with the
' Tag's pProductID, and only a changed positive ID reaches TariffSelect or Handsetselect. Those
' functions look the product up with SearchDetails, add it and recalculate GP. The payment-type
' handlers cancel the current network registration, showing a progress window on a second thread,
' when a change would undo a successful credit check.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.Reports
Imports Calritro.View.Common.mCommon
Imports System.Data.OleDb
Imports System.Web
Imports Calritro.View.UserControls
Imports Presenter.mCommon
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Any exception in the first Try block shows its message and skips the rest of that block, but
    ''' the code after End Try still runs. The Exit Sub taken when the upgrade method is missing
    ''' leaves the whole handler, so the customer panels, services and auto-load setup below are
    ''' then skipped too.
    ''' </summary>
    Private Sub frmSaleConnectionWizardTMobile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iTariffID As Integer
        Dim iHandsetId As Integer
        Dim iSIMID As Integer
        Dim drExistingMigratePhoneDetails() As DataRow
        Dim drExistingPhoneDetail() As DataRow
        Try

            ToolTip2.SetToolTip(btnValidatePortDetails, "Validate Port-In Details")

            pnlOwnsCreditCard.Visible = False
            pnlCheckBox.Visible = False
            pnlBillingDate.Visible = False
            pnlRenewalDate.Visible = False
            rbtFreeBoosters.Visible = False

            ' The port-in validation panel applies only to brand-new connections; every other type
            ' hides it here.
            If tConnectionType <> ConnectionTypes.NEW_ Then
                pnlValidatePortRequest.Visible = False
            End If

            lblLines.Visible = False
            lblDPreviousNetwork.Visible = False
            lblPreviousNetwork.Visible = False
            lblNumberOfLines.Visible = False
            rbtNewPhoneNo.Text = "New Number"

            ' Each level is checked before it is read, so a missing table or an empty tblCompany
            ' keeps the plain "New Number" caption instead of throwing.
            If Not Calritro.View.Common.cSession.CompanyData Is Nothing Then
                If Calritro.View.Common.cSession.CompanyData.Tables.Count > 0 Then
                    If Calritro.View.Common.cSession.CompanyData.Tables.Contains("tblCompany") Then
                        If Calritro.View.Common.cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 Then
                            rbtNewPhoneNo.Text = "New Number to " & Calritro.View.Common.cSession.CompanyData.Tables("tblCompany")(0).Item("RegisteredName")
                        End If
                    End If
                End If
            End If

            SetDisplayCaptions()

            If tConnectionType <> ConnectionTypes.MIGRATE Then
                pnlUpgradeType.Visible = False
            End If
            ' Setting the minimum and maximum size to the current size fixes the form at its
            ' designed dimensions, so it cannot be resized.
            Me.MinimumSize = New System.Drawing.Size(Me.Width, Me.Height)
            Me.MaximumSize = New System.Drawing.Size(Me.Width, Me.Height)

            ' SaleCustomer is assigned only for an existing customer (non-zero ID) whose row is
            ' present; a new customer keeps the default.
            If iCustomerID <> 0 AndAlso drSaleCustomer IsNot Nothing Then
                Me.SaleCustomer = drSaleCustomer
            End If

            LoadUpgradeTypes()
            OnLoad()

            ShowHideControlsOnUpdateConnection()

            HideUnwantedTabs()
            ' This path reads the product IDs back from the combo Tags, which must already hold
            ' Product objects. A Nothing Tag makes CType throw, and the outer Catch then ends the
            ' block. The SIM ID is read only after PopulateSimDetails has run.
            If bshwTrackableNos Then
                iTariffID = CType(cmbTariffSearch.Tag, Product).pProductID
                iHandsetId = CType(cmbPhoneSearch.Tag, Product).pProductID
                cmbTariffSearch.SelectedValue = iTariffID
                cmbPhoneSearch.SelectedValue = iHandsetId
                DisplayTrackableNumbers()
                DisplaySelectedDeviceTrackables()
                DisplaySelectedSIMTrackables()
                PopulateSimDetails(True, simPrice, True)
                iSIMID = CType(txtSelectedSIM.Tag, Product).pProductID
                cmbSIM.SelectedValue = iSIMID
            End If

            SetPreviousProofPanelHeight()
            SetFocusOnLoad()

            bFormLoaded = True

            SetBoltOnsWidth()
            UcCustomerPanel2.dtConnection = dtConnection
            UcCustomerPanel2.iConnectionDefinitionID = iConnectionDefinitionID
            UcCustomerPanel2.Network = ucCustomerPanel.eNetwork.None
            AddPhoneTabpage()

            If (tConnectionType <> ConnectionTypes.UPGRADE) Then
                pnlExistingPhoneNumberForUpgrade.Visible = False
                pnlOffer.Visible = False
            End If
            If (tConnectionType <> ConnectionTypes.NEW_) Then
                ' The number-porting tab exists only for NEW_ connections, matching the port-in
                ' panel hidden earlier.
                tcFotter.TabPages.Remove(tpgNumberPorting)
            End If

            UcCustomerPanel2.setDirectDebitRadioButton(cmbPaymentBy)

            SetServiceGridStyles()

            If tConnectionType = ConnectionTypes.UPGRADE Then
                pnlNumberOfConnectionRequiredForNew.Visible = False
                pnlExistingPhoneNumberForUpgrade.Visible = True
                ' For upgrades, Panel1 of SplitContainer1 is both collapsed and hidden, so that
                ' half of the layout is removed.
                SplitContainer1.Panel1Collapsed = True
                SplitContainer1.Panel1.Hide()
                pnlDepositRequiredFromNetwork.Visible = False
            Else
                pnlNumberOfConnectionRequiredForNew.Visible = True
                pnlExistingPhoneNumberForUpgrade.Visible = False
                pnlDepositRequiredFromNetwork.Visible = False

            End If

            If tConnectionType = ConnectionTypes.MIGRATE Then
                pnlMigratePhoneNumber.Visible = True
            Else
                pnlMigratePhoneNumber.Visible = False
            End If

            ' This check runs only for a fresh upgrade, not an edit. It looks up the network row
            ' for EE_NETWORK_ID in the session network list. If no row is found, the check is
            ' skipped.
            If Not (bIsEditConnection = True) AndAlso tConnectionType = ConnectionTypes.UPGRADE Then
                drExistingMigratePhoneDetails = Calritro.View.Common.cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = " & EE_NETWORK_ID)
                If drExistingMigratePhoneDetails.Length > 0 Then
                    ' A DBNull UpgradeMethodID stops the load here, after the message. A value of
                    ' 2 locks tariff choice by disabling both the combo and the browse button; any
                    ' other value leaves them enabled.
                    If IsDBNull(drExistingMigratePhoneDetails(0).Item("UpgradeMethodID")) = True Then
                        MessageBox.Show("Upgrade method not specified.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf drExistingMigratePhoneDetails(0).Item("UpgradeMethodID") = 2 Then
                        Me.cmbTariffSearch.Enabled = False
                        Me.btnTariffBrowse.Enabled = False
                    End If
                End If

            End If


            ' When an upgrade is edited, its offer is restored from the saved row. For example, an
            ' EarlyUpgradeFee of 15 shows "<OfferID> [ EU Fee : £ 15 ] " and sets lblOnOffCost to
            ' "15.00". EuFee is then 15, and TariffSelect later adds that amount to the tariff's
            ' on/off cost. A DBNull fee makes CDec throw into the outer Catch.
            If bIsEditConnection AndAlso iConnectionTypeID = ConnectionTypes.UPGRADE Then

                drExistingPhoneDetail = Me.dtConnection.Select("ConnectionID =" & Me.iConnectionID)
                If drExistingPhoneDetail.Length > 0 Then
                    Dim decOfferEUFee As Decimal = CDec(drExistingPhoneDetail(0).Item("EarlyUpgradeFee"))

                    If decOfferEUFee > 0 Then
                        txtOffer.Text = drExistingPhoneDetail(0).Item("OfferID") & " [ EU Fee : £ " & decOfferEUFee & " ] "
                        lblOnOffCost.Text = decOfferEUFee.ToString("#0.00")
                        EuFee = decOfferEUFee

                    Else
                        txtOffer.Text = drExistingPhoneDetail(0).Item("OfferID")
                    End If

                End If
            End If

            ' Existing Phone Details
            If bIsEditConnection AndAlso iConnectionTypeID = ConnectionTypes.UPGRADE Then
                ' The saved phone number is placed in the combo text before
                ' LoadCalritroExistingPhoneNo runs.
                cmbCalritroExistingPhoneNo.Text = txtPhoneNo.Text
                LoadCalritroExistingPhoneNo()
            End If

            UcCustomerPanel2.EEBankInfoVisibility(False)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


        ' An ID of 0 means a new customer, so the search panel is shown. An existing customer gets
        ' the view panel, enabled edit and search buttons, and the HTML built by CreateHTML.
        If iCustomerID = 0 Then 'New customer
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

        ' The migrate number starts as a copy of the main phone number field.
        txtMigratePhoneNumber.Text = txtPhoneNo.Text


        SetReferenceLebels(iConnectionDefinitionID)

        ' Either field can mark an upgrade: tConnectionType during a fresh sale, iConnectionTypeID
        ' when an existing connection is edited.
        If (tConnectionType = ConnectionTypes.UPGRADE) OrElse (iConnectionTypeID = ConnectionTypes.UPGRADE) Then
            pnlCheckProofsForValidity.Visible = True
        Else
            pnlCheckProofsForValidity.Visible = False
        End If

        ' The EE e-business process ID is stored both on this form's tariff field and on the
        ' customer panel, so both work against the same process.
        intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID

        dgvServices.Size = New System.Drawing.Size(dgvServices.Size.Width, dgvServices.Size.Height)
        UcCustomerPanel2.intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID

        SetExistingNetworkPhoneNumber()

        Try
            ' When a new connection is edited, the tariff deposit is re-read from the combo's
            ' DataView. FirstOrDefault yields 0 when no ProductID matches. Any exception, such as
            ' a missing column or a DBNull deposit, is swallowed and leaves decTariffDeposit
            ' unchanged.
            If bIsEditConnection AndAlso tConnectionType = ConnectionTypes.NEW_ Then
                decTariffDeposit = CType(cmbTariffSearch.DataSource, DataView).ToTable.AsEnumerable _
                .Where(Function(r) r.Field(Of Integer)("ProductID") = iTariffID) _
                .Select(Function(r) r.Field(Of Decimal)("DepositAmount")).FirstOrDefault
            End If
        Catch ex As Exception
        End Try

        txtCreditCheckResult.Visible = False

        ' VB cases don't fall through, so UPGRADE changes none of these controls. Only
        ' CHANGE_HANDSET hides them. MIGRATE shows the existing-customer controls but does not
        ' enable the check box or hide the sharer and label, as NEW_ does.
        Select Case tConnectionType
            Case ConnectionTypes.NEW_
                chkExistingCustomerf.Visible = True
                chkExistingCustomerf.Enabled = True
                txtExistingPhonef.Visible = True
                pnlExistingCustomerToNetwork.Visible = True
                pnlExistingMobile.Visible = True
                chkSharer.Visible = False
                lblExMobilef.Visible = False
            Case ConnectionTypes.MIGRATE 'migrate
                chkExistingCustomerf.Visible = True
                txtExistingPhonef.Visible = True
                pnlExistingCustomerToNetwork.Visible = True
                pnlExistingMobile.Visible = True
            Case ConnectionTypes.UPGRADE
            Case ConnectionTypes.CHANGE_HANDSET
                chkExistingCustomerf.Visible = False
                txtExistingPhonef.Visible = False
                pnlExistingCustomerToNetwork.Visible = False
                pnlExistingMobile.Visible = False
                chkSharer.Visible = False
        End Select

        ' For an edit, services are loaded, their features are applied and the monthly charge is
        ' calculated, in that order.
        If bIsEditConnection Then
            GetServices(False)
            SetServicesFeaturesForEdit()
            CalCulateMRC()
        End If

        ' Auto-load runs only when the auto-load flag is set and a network credit-check ID is
        ' present.
        If bAutoLoadEEConnectionVizard AndAlso iNetworkIntegCreditCheckID <> 0 Then
            SetTabDetailsForAutoLoad()
        End If


        UcCustomerPanel2.VisibleEEMarketingPreference = True

    End Sub

    ''' <summary>
    ''' If the chosen ID equals the Product already in the Tag, nothing is redone. The -1
    ''' placeholder clears the Tag; TariffSelect then does nothing, because it acts only on positive
    ''' IDs. Any other value goes to TariffSelect.
    ''' </summary>
    Private Sub cmbTariffSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTariffSearch.DropDownClosed
        Try
            If Not cmbTariffSearch.Tag Is Nothing Then    'Sales Bolt on Restriction 'Tariff Price Plan
                If cmbTariffSearch.SelectedValue = CType(cmbTariffSearch.Tag, Product).pProductID Then
                    Exit Sub
                ElseIf cmbTariffSearch.SelectedValue = -1 Then
                    cmbTariffSearch.Tag = Nothing
                    Me.TariffSelect()
                    Exit Sub
                End If
            End If
            Me.TariffSelect()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same Tag comparison as the drop-down handler, but Enter on the -1 placeholder only clears
    ''' the Tag and returns without calling TariffSelect.
    ''' </summary>
    Private Sub cmbTariffSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If Not cmbTariffSearch.Tag Is Nothing Then    'Sales Bolt on Restriction 'Tariff Price Plan
                        If cmbTariffSearch.SelectedValue = CType(cmbTariffSearch.Tag, Product).pProductID Then
                            Exit Sub
                        ElseIf cmbTariffSearch.SelectedValue = -1 Then
                            cmbTariffSearch.Tag = Nothing
                            Exit Sub
                        End If
                    End If
                    Me.TariffSelect()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, vbInformation, "calritro connect")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when a positive tariff ID is found by SearchDetails and added. Errors are
    ''' rethrown, so the calling handler shows the message.
    ''' </summary>
    Private Function TariffSelect() As Boolean
        Dim bTariff As Boolean
        Dim iHS As Integer = 0
        TariffSelect = False
        Try
            If Me.cmbTariffSearch.SelectedValue > 0 Then
                bTariff = SearchDetails(cmbTariffSearch.SelectedValue, 0)

                If bTariff = True Then
                    Me.addTariff()
                    Me.CalculateGP()
                    ' Deposit and on/off cost are read from the combo's DataView row whose
                    ' ProductID matches the Tag's product, and only when a DepositAmount column
                    ' exists. Missing rows give 0 through FirstOrDefault.
                    If Not (cmbTariffSearch.Tag Is Nothing) AndAlso CType(cmbTariffSearch.DataSource, DataView).ToTable.Columns.Contains("DepositAmount") Then
                        decTariffDeposit = CType(cmbTariffSearch.DataSource, DataView).ToTable.AsEnumerable _
                        .Where(Function(r) r.Field(Of Integer)("ProductID") = CType(cmbTariffSearch.Tag, Product).pProductID) _
                        .Select(Function(r) r.Field(Of Decimal)("DepositAmount")).FirstOrDefault
                        Me.lblDeposit.Text = Math.Round(decTariffDeposit, 2).ToString
                        decOnOffCost = CType(cmbTariffSearch.DataSource, DataView).ToTable.AsEnumerable _
                       .Where(Function(r) r.Field(Of Integer)("ProductID") = CType(cmbTariffSearch.Tag, Product).pProductID) _
                       .Select(Function(r) r.Field(Of Decimal)("InstallationFee")).FirstOrDefault
                        ' VAT is added to the installation fee, then the early-upgrade fee. For
                        ' example, a fee of 25 with GenaricVatRate 20 gives 25 × 120/100 = 30, and
                        ' with EuFee 10 the label shows "40.00".
                        decOnOffCost = decOnOffCost * ((100 + GenaricVatRate) / 100)
                        lblOnOffCost.Text = Math.Round(decOnOffCost + EuFee, 2).ToString("#0.00")
                    End If
                    Dim dtHandsetDataTable As DataRow = CType(cmbTariffSearch.SelectedItem, System.Data.DataRowView).Row
                    ' A DBNull HandsetOption counts as 0. Only the value 1 disables handset
                    ' choice; any other value re-enables the phone combo and browse button.
                    iHS = CInt(IIf(IsDBNull(dtHandsetDataTable("HandsetOption")) = True, 0, dtHandsetDataTable("HandsetOption")))

                    If iHS = 1 Then
                        btnPhoneBrowse.Enabled = False
                        cmbPhoneSearch.Enabled = False
                    Else
                        btnPhoneBrowse.Enabled = True
                        cmbPhoneSearch.Enabled = True
                    End If
                    TariffSelect = True
                Else
                    If Me.cmbTariffSearch.SelectedValue > 0 Then
                        MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                        TariffSelect = False
                    End If
                End If
            End If
        Catch ex As Exception
            TariffSelect = False
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Mirrors the tariff drop-down handler. Choosing the -1 placeholder also clears
    ''' txtSelectedDevice before Handsetselect, which does nothing for a non-positive ID.
    ''' </summary>
    Private Sub cmbPhoneSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPhoneSearch.DropDownClosed
        Try
            If Not cmbPhoneSearch.Tag Is Nothing Then    'Sales Bolt on Restriction 'Tariff Price Plan
                If cmbPhoneSearch.SelectedValue = CType(cmbPhoneSearch.Tag, Product).pProductID Then
                    Exit Sub
                ElseIf cmbPhoneSearch.SelectedValue = -1 Then
                    cmbPhoneSearch.Tag = Nothing
                    txtSelectedDevice.Text = ""
                    Me.Handsetselect()
                    Exit Sub
                End If
            End If
            Me.Handsetselect()

        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' On Enter with the -1 placeholder, the Tag and device text are cleared and the handler
    ''' returns without calling Handsetselect.
    ''' </summary>
    Private Sub cmbPhoneSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPhoneSearch.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If Not cmbPhoneSearch.Tag Is Nothing Then    'Sales Bolt on Restriction 'Tariff Price Plan
                        If cmbPhoneSearch.SelectedValue = CType(cmbPhoneSearch.Tag, Product).pProductID Then
                            Exit Sub
                        ElseIf cmbPhoneSearch.SelectedValue = -1 Then
                            cmbPhoneSearch.Tag = Nothing
                            txtSelectedDevice.Text = ""
                            Exit Sub
                        End If
                    End If
                    Me.Handsetselect()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once a positive handset ID is found, added, GP recalculated and the device
    ''' trackables redisplayed. A handset that is not found resets the combo to -1 without a
    ''' message, unlike the tariff path.
    ''' </summary>
    Private Function Handsetselect() As Boolean
        Dim bPhone As Boolean
        Handsetselect = False
        Try
            If Me.cmbPhoneSearch.SelectedValue > 0 Then
                bPhone = SearchDetails(cmbPhoneSearch.SelectedValue, 0)
                If bPhone = True Then
                    Me.AddPhone()
                    Me.CalculateGP()

                    Me.DisplaySelectedDeviceTrackables()
                    Handsetselect = True
                Else
                    cmbPhoneSearch.SelectedValue = -1
                    Handsetselect = False
                End If
            End If

        Catch ex As Exception
            Handsetselect = False
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Keys other than digits, "+" and backspace (Chr(8)) are swallowed by setting KeyChar to
    ''' Chr(0).
    ''' </summary>
    Private Sub txtPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim sTest As String
        Try
            If InStr("1234567890+" & Chr(8), e.KeyChar, CompareMethod.Text) <= 0 Then
                e.KeyChar = Chr(0)
            Else
                ' The candidate text assumes the key is appended at the end of the trimmed text;
                ' backspace validates the current text unchanged. An empty candidate skips
                ' validation, so the field can be cleared.
                If e.KeyChar = Chr(8) Then
                    sTest = txtPhoneNo.Text.Trim
                Else
                    sTest = txtPhoneNo.Text.Trim & e.KeyChar
                End If
                If Not sTest = "" Then
                    If ValidatePhoneNumber(sTest, False) = False Then
                        e.KeyChar = Chr(0)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub

    Private Sub chkRegisterConAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRegisterConAuto.CheckedChanged
    End Sub

    ''' <summary>
    ''' Right 1166 is checked first with CheckUserRight. If the user lacks it,
    ''' frmUserRightsValidate.VerifyUserRight is tried, and failure unticks the box. Unticking, a
    ''' held right and a verified right all re-filter only those handset and tariff combos still on
    ''' the -1 placeholder, using the Remove…Restriction results from dtProduct.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bAllow As Boolean

        If chkOverrideHTRestrictions.Checked = True Then

            bAllow = False
            If CheckUserRight(1166, bAllow, False) = False Then
                If frmUserRightsValidate.VerifyUserRight(1166, 2, cSession.LogedInEmployeeID, True) = False Then
                    chkOverrideHTRestrictions.Checked = False
                Else

                    If Me.cmbPhoneSearch.SelectedValue = -1 Then
                        FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(Me.dtProduct))
                    End If

                    If Me.cmbTariffSearch.SelectedValue = -1 Then
                        FilterTariffsByConnectionDefintions(RemoveTariffRestriction(Me.dtProduct))
                    End If

                End If
            Else
                If Me.cmbPhoneSearch.SelectedValue = -1 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(Me.dtProduct))
                End If

                If Me.cmbTariffSearch.SelectedValue = -1 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(Me.dtProduct))
                End If

            End If
        Else
            If Me.cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(Me.dtProduct))
            End If

            If Me.cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(Me.dtProduct))
            End If
        End If
    End Sub

    Private Sub optInvoice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim result As Integer
            ' The prompt appears only after a successful credit check and when the current Paytype
            ' is BillMe. A Yes answer (MsgBox result 6) cancels the registration and resets the
            ' wizard.
            If mboolCreditCheckSucsess Then
                If Paytype = "BillMe" Then
                    If cmbPaymentBy.SelectedIndex = 1 Then
                        result = MsgBox("Changing the payment type will automatically cancel the current network registration." & vbCrLf & "You will also need to perform the credit check again." & vbCrLf & "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                        If result = 6 Then

                            ' The abort flag is cleared before the progress window thread starts
                            ' and set again once Cancle3Sale returns, which is what closes the
                            ' window. The Catch sets it too, so a failed cancel does not leave the
                            ' window open.
                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Cancelling network registration..."
                            Dim t As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                            t.Start()

                            Cancle3Sale(successTypeConst.TemporarySuccess, "NOTRQ")
                            mCommon.gbAbortPregressThread = True

                            ManuallyReset()

                            'UK Sales
                            If intEBusinessProcessID = EBusinessProcess.T_MOBILE Then
                                btnCreditCheck.Enabled = True
                            ElseIf intEBusinessProcessID = EBusinessProcess.ORANGE Then
                                btnCreditCheck.Enabled = True
                            ElseIf intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                                btnCreditCheck.Enabled = True
                            End If
                        Else
                            cmbPaymentBy.SelectedIndex = 1
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Setting the abort flag here stops the progress window when the cancel or reset
            ' throws.
            mCommon.gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

    ''' <summary>
    ''' This is the Direct Debit counterpart of the invoice handler. It runs when Paytype is
    ''' DirectDebit and the combo is at index 0, with the same prompt, progress-thread flag order
    ''' and reset.
    ''' </summary>
    Private Sub optDirectDebit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim result As Integer

            If mboolCreditCheckSucsess Then
                If Paytype = "DirectDebit" Then
                    If cmbPaymentBy.SelectedIndex = 0 Then

                        result = MsgBox("Changing the payment type will automatically cancel the current network registration." & vbCrLf & "You will also need to perform the credit check again." & vbCrLf & "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                        If result = 6 Then

                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Cancelling network registration..."
                            Dim t As New Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                            t.Start()

                            ' The cancel runs on the UI thread while the progress window runs on
                            ' its own thread. The abort flag set right after is the only signal
                            ' that closes the window.
                            Cancle3Sale(successTypeConst.TemporarySuccess, "NOTRQ")
                            mCommon.gbAbortPregressThread = True

                            ManuallyReset()

                            'UK Sales
                            If intEBusinessProcessID = EBusinessProcess.T_MOBILE Then
                                btnCreditCheck.Enabled = True
                            ElseIf intEBusinessProcessID = EBusinessProcess.ORANGE Then
                                btnCreditCheck.Enabled = True
                            ElseIf intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                                btnCreditCheck.Enabled = True
                            End If

                        Else
                            cmbPaymentBy.SelectedIndex = 0
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub
End Class
