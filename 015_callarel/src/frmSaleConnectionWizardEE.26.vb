' Handles changes of the selected tab in the connection wizard, through an older handler and a
' newer one that follow the same steps. Each handler first saves a new customer through the
' customer panel when the move calls for it. It then checks the mandatory fields of each tab
' passed when moving forward, sending the user back to the first tab that fails. Finally it sets
' up the credit-check, product and customer tabs. The handlers share tpPreviousTabPage (an index)
' and, in the newer one, tpPreviousTabPageNew (a page name that SelectTab uses to go back), and
' mboolValidatedOnce makes alternate customer-save calls return at once. Option Compare Text makes
' the page-name comparisons case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.UserControls

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    'EE Id


    ''' <summary>
    ''' Handles the tab selection change.
    ''' when ever tab is changed this method is triggered.
    ''' it validates all properties / fields in the current active tab control.
    ''' on validation failure; it resets control to previous tab and displays the validation message.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnTabSelectionChangedOld()
        Try
            Dim bValidate As Boolean = False
            ''Mkt script
            If ((btnOK.Tag Is Nothing) = False) Then
                ' A non-null Tag is converted to Boolean; when it is True the forward
                ' mandatory-field checks below are skipped, and a Tag that cannot convert throws
                ' into the Catch.
                bValidate = btnOK.Tag
            End If

            ''Customer Save, Update
            If ((Not tcConectionWizard.SelectedTab Is tpgProofs) And tpPreviousTabPage <> TabPages.tpCustomer) Then
                If (UcCustomerPanel2.IsNewCustomer = True) Then
                    'Prevent Duplicate call to tab change event.
                    If (mboolValidatedOnce = True) Then
                        mboolValidatedOnce = False
                        Exit Sub
                    Else
                        mboolValidatedOnce = True
                    End If
                    Me.Cursor = Cursors.WaitCursor()
                    ' The customer is written only when the panel's pre-save checks pass; either
                    ' way the method exits after restoring the cursor.
                    If (ValidateCustomerBeforeSaveUsingControl()) Then
                        UpdateCustomerUsingControl(True)
                        UcCustomerPanel2.HideAddressMoreInfo = False
                        UcCustomerPanel2.lnklblCustomerHistory.Visible = True
                    End If
                    Me.Cursor = Cursors.Arrow()
                    Exit Sub

                End If
            End If

            ' Checks run only on a forward move to a real tab while retail validation is required
            ' and not overridden by the Tag. Backward moves fall to the ElseIf and just record the
            ' new index.
            If (tpPreviousTabPage < tcConectionWizard.SelectedIndex AndAlso tcConectionWizard.SelectedIndex <> -1 AndAlso bRetailMAndetoryFieldValidationRequired = True AndAlso bValidate = False) Then
                Dim strMessage As String = ""
                ' Skipping ahead checks every tab passed. For example, from tab 0 to tab 3 the
                ' loop runs i = 0..2.
                If ((tcConectionWizard.SelectedIndex - tpPreviousTabPage) > 1) Then
                    Dim iStartCount = (tcConectionWizard.SelectedIndex - 1)
                    For i = tpPreviousTabPage To iStartCount
                        ' The check uses tpPreviousTabPage rather than i; because that value
                        ' advances to i + 1 after each pass, tabs 0, 1 and 2 are checked in turn.
                        If (ValidateTabMandetoryFields(CType(tpPreviousTabPage, TabPages), strMessage) = False) Then
                            ' A message of one character or fewer is not shown, so the user is
                            ' sent back without a prompt.
                            If (strMessage.Length > 1) Then
                                mCommon.MsgBox(strMessage, MsgBoxStyle.Information, "salestar connect")

                            End If
                            ' The selection returns to the first tab that failed, not to the tab
                            ' the move started from.
                            tcConectionWizard.SelectedIndex = CType(tpPreviousTabPage, TabPages)

                            Exit Sub
                        Else
                            tpPreviousTabPage = i + 1
                        End If
                    Next
                Else
                    ' A single-step move checks only the tab being left.
                    If (ValidateTabMandetoryFields(CType(tpPreviousTabPage, TabPages), strMessage) = False) Then
                        If (strMessage.Length > 1) Then
                            mCommon.MsgBox(strMessage, MsgBoxStyle.Information, "salestar connect")

                        End If
                        ' The next-button flag is cleared only on this single-step failure path.
                        bNextButtonTabchange = False
                        tcConectionWizard.SelectedIndex = CType(tpPreviousTabPage, TabPages)
                    Else
                        tpPreviousTabPage = tcConectionWizard.SelectedIndex
                    End If
                End If
            ElseIf tpPreviousTabPage <> tcConectionWizard.SelectedIndex Then
                tpPreviousTabPage = tcConectionWizard.SelectedIndex
            End If

            If tcConectionWizard.SelectedTab Is tpgCreditCheck Then
                txtNumberOfConnectionsRequired.Enabled = True
                ' In this handler the credit-check setup runs only for tariff process IDs 11 and
                ' 13; other processes leave the tab's controls as they were.
                If (intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13) Then

                    ' Existing connection rows mean a credit check may already exist, so its
                    ' result is restored. Otherwise the button is offered to non-manual sales and
                    ' the credit controls are disabled.
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        CheckPreviousCreditCheckResult()
                    Else
                        If Not bIsManualSale Then
                            btnCreditCheck.Enabled = True
                        Else
                            btnCreditCheck.Enabled = False
                        End If
                        EnableDisableCreditControls(False)
                    End If
                    ' Any status past the first list entry locks the number of connections
                    ' required.
                    If cmbCreditStatus.SelectedIndex > 0 Then
                        txtNumberOfConnectionsRequired.Enabled = False
                    Else
                        txtNumberOfConnectionsRequired.Enabled = True
                    End If
                    ' These later checks override what was set above: an upgrade, a manual sale or
                    ' a status value of 1 or 4 each disable the credit-check button.
                    If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                        btnCreditCheck.Enabled = False
                    End If
                    If bIsManualSale Then
                        btnCreditCheck.Enabled = False
                    End If
                    If (cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4) Then
                        btnCreditCheck.Enabled = False
                    End If
                End If

            End If

            If tcConectionWizard.SelectedTab Is tpgProduct Then
                ' Both process branches apply the same rule to the phone number fields, and only
                ' when a connection definition is chosen and the sale is not manual.
                If (intTariffEbusinessProcessID = 11) Then
                    If bIsManualSale = False Then
                        If Not dtConnectionDefinition Is Nothing Then

                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                ' Takes the first row whose ConnectionDefinitionID matches. If
                                ' none matches, indexing the empty result throws and the Catch
                                ' ends the handler.
                                Dim drConnDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnDef Is Nothing AndAlso drConnDef.Table.Rows.Count > 0 Then
                                    ' When the network assigns the number, a non-upgrade has both
                                    ' phone fields cleared and disabled; otherwise they are
                                    ' enabled and editable. Upgrades leave both fields as they are
                                    ' in either case.
                                    If drConnDef.Item("IsNetworkAssignsPhoneNumber") = True Then
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then


                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""

                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Enabled = True
                                            txtPhoneNo.ReadOnly = False
                                            txtRePhoneNo.Enabled = True

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf (intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) Then
                    If (bIsManualSale = False) Then
                        If Not dtConnectionDefinition Is Nothing Then

                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                Dim drConnDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnDef Is Nothing AndAlso drConnDef.Table.Rows.Count > 0 Then
                                    If drConnDef.Item("IsNetworkAssignsPhoneNumber") = True Then
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then

                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""

                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Enabled = True
                                            txtPhoneNo.ReadOnly = False
                                            txtRePhoneNo.Enabled = True

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If

                End If


            End If
            If tcConectionWizard.SelectedTab Is tpgProduct And tConnectionType = ConnectionTypes.UPGRADE And bRemainingDaysAdded = False And iCustomerID <> 0 And txtPhoneNo.Text.Trim <> "" Then
                ' The lookup needs a customer, the entered phone number, the network and the
                ' connection date; the flag test above keeps the result from being applied twice.
                Dim drDays = mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                ' The remaining days are added to the renewal date already shown. For example, a
                ' renewal 30 days out plus 45 remaining days lands 75 days out. Because the flag
                ' is then set, returning to this tab does not add them again; a failed lookup is
                ' tried again.
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, drDays, dtpConnectionRenewalDate.Value)
                bRemainingDaysAdded = True
            End If
            'Pickup Exclusive Customer Information
            If tcConectionWizard.SelectedTab Is tpgCustomer And (tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE) Then
                ' The existing-customer lookup runs for the EE process only, and only when the
                ' customer ID differs from the last one checked, so re-entering the tab for the
                ' same customer makes no service call.
                If intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID AndAlso iCustomerID > 0 AndAlso (iCustomerID <> intExistCustomerCheck) Then
                    Dim dsCustomer As DataSet = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                    If Not dsCustomer Is Nothing Then

                        ' Rows in tblConnection mark an existing customer: the flag is set and
                        ' locked, and the phone number comes from the first row, with DBNull
                        ' becoming an empty string. With no rows the flag is cleared and left
                        ' editable.
                        If dsCustomer.Tables("tblConnection").Rows.Count > 0 Then
                            UcCustomerPanel2.IsExistingCustomer = True
                            UcCustomerPanel2.EnableIsExistingCustomer = False
                            intExistCustomerCheck = iCustomerID
                            UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                        Else
                            UcCustomerPanel2.IsExistingCustomer = False
                            UcCustomerPanel2.EnableIsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Clearing the flag keeps the next tab change from being swallowed by the
            ' duplicate-call guard after a failure.
            mboolValidatedOnce = False
        End Try

    End Sub
    Private Sub OnTabSelectionChangedNew()
        Try
            Dim bValidate As Boolean = False
            ''Mkt script
            If ((btnOK.Tag Is Nothing) = False) Then
                bValidate = btnOK.Tag
            End If
            ' The service grid column order is reset on every entry to the bolt-ons tab, before
            ' the customer-save step can exit early.
            If tcConectionWizard.SelectedTab Is tpgBoltons Then
                Me.SetServiceGrirdColumnOrder()
            End If
            ''Customer Save, Update
            If Not (tpPreviousTabPageNew = TabPagesNew.tpgCustomer.ToString AndAlso tcConectionWizard.SelectedIndex <> 1) Then
                If (UcCustomerPanel2.IsNewCustomer = True) Then
                    'Prevent Duplicate call to tab change event.
                    If (mboolValidatedOnce = True) Then
                        mboolValidatedOnce = False
                        Exit Sub
                    Else
                        mboolValidatedOnce = True
                    End If
                    Me.Cursor = Cursors.WaitCursor()
                    If (ValidateCustomerBeforeSaveUsingControl()) Then
                        UpdateCustomerUsingControl(True)
                        UcCustomerPanel2.HideAddressMoreInfo = False
                        UcCustomerPanel2.lnklblCustomerHistory.Visible = True
                    End If
                    Me.Cursor = Cursors.Arrow()
                    Exit Sub

                End If
            End If

            If (tpPreviousTabPage < tcConectionWizard.SelectedIndex AndAlso tcConectionWizard.SelectedIndex <> -1 AndAlso bRetailMAndetoryFieldValidationRequired = True AndAlso bValidate = False) Then
                Dim strMessage As String = ""
                If ((tcConectionWizard.SelectedIndex - tpPreviousTabPage) > 1) Then
                    Dim iStartCount = (tcConectionWizard.SelectedIndex - 1)
                    For i = tpPreviousTabPage To iStartCount
                        ' As in the older handler, each pass checks tpPreviousTabPage, which
                        ' advances with i.
                        If (ValidateTabMandetoryFields(CType(tpPreviousTabPage, TabPages), strMessage) = False) Then
                            If (strMessage.Length > 1) Then
                                mCommon.MsgBox(strMessage, MsgBoxStyle.Information, "salestar connect")
                            End If

                            ' The return uses the stored page name rather than an index; on the
                            ' first failure that name still holds the tab that failed.
                            SelectTab()
                            Exit Sub

                        Else
                            tpPreviousTabPage = i + 1
                            ' The enum value indexes the TabPages collection, and the page name is
                            ' kept in step with the index so that SelectTab can find the page.
                            tpPreviousTabPageNew = tcConectionWizard.TabPages.Item(CType(tpPreviousTabPage, TabPages)).Name

                        End If
                    Next
                Else
                    If (ValidateTabMandetoryFields(CType(tpPreviousTabPage, TabPages), strMessage) = False) Then
                        If (strMessage.Length > 1) Then
                            mCommon.MsgBox(strMessage, MsgBoxStyle.Information, "salestar connect")
                        End If
                        bNextButtonTabchange = False
                        ' The single-step failure returns to the tab being left, which the stored
                        ' name still points to.
                        SelectTab()
                    Else
                        tpPreviousTabPage = tcConectionWizard.SelectedIndex
                        tpPreviousTabPageNew = tcConectionWizard.TabPages.Item(CType(tpPreviousTabPage, TabPages)).Name
                    End If
                End If
            ElseIf tpPreviousTabPage <> tcConectionWizard.SelectedIndex Then
                tpPreviousTabPage = tcConectionWizard.SelectedIndex
                ' Unchecked moves update both the index and the name so that a later SelectTab
                ' goes to the right page.
                tpPreviousTabPageNew = tcConectionWizard.TabPages.Item(CType(tpPreviousTabPage, TabPages)).Name
            End If

            ' Unlike the older handler, the credit-check setup here applies to every tariff
            ' process.
            If tcConectionWizard.SelectedTab Is tpgCreditCheck Then
                txtNumberOfConnectionsRequired.Enabled = True

                If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                    CheckPreviousCreditCheckResult()
                Else
                    ' The credit-check button is enabled only for sales that are not manual.
                    If Not bIsManualSale Then
                        btnCreditCheck.Enabled = True
                    ElseIf bIsManualSale Then
                        btnCreditCheck.Enabled = False
                    Else
                        btnCreditCheck.Enabled = False

                    End If
                    EnableDisableCreditControls(False)
                End If
                If cmbCreditStatus.SelectedIndex > 0 Then
                    txtNumberOfConnectionsRequired.Enabled = False
                Else
                    txtNumberOfConnectionsRequired.Enabled = True
                End If
                If bIsManualSale Then
                    btnCreditCheck.Enabled = False

                End If
                ' Status values 1 and 4 also lock the payment-by selection in this handler.
                If (cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4) Then
                    btnCreditCheck.Enabled = False
                    cmbPaymentBy.Enabled = False
                End If

            End If

            If tcConectionWizard.SelectedTab Is tpgProduct Then
                If (intTariffEbusinessProcessID = 11) Then
                    If bIsManualSale = False Then
                        If Not dtConnectionDefinition Is Nothing Then

                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                Dim drConnDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnDef Is Nothing AndAlso drConnDef.Table.Rows.Count > 0 Then
                                    If drConnDef.Item("IsNetworkAssignsPhoneNumber") = True Then
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then


                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""

                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Enabled = True
                                            txtPhoneNo.ReadOnly = False
                                            txtRePhoneNo.Enabled = True

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf (intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) Then
                    If (bIsManualSale = False) Then
                        If Not dtConnectionDefinition Is Nothing Then

                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                Dim drConnDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnDef Is Nothing AndAlso drConnDef.Table.Rows.Count > 0 Then
                                    ' In this EE branch, a network-assigned number disables the
                                    ' phone fields but keeps any number already typed, whereas the
                                    ' branch above also clears it.
                                    If drConnDef.Item("IsNetworkAssignsPhoneNumber") = True Then
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then

                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If tConnectionType <> mCommon.ConnectionTypes.UPGRADE Then
                                            txtPhoneNo.Enabled = True
                                            txtPhoneNo.ReadOnly = False
                                            txtRePhoneNo.Enabled = True

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If


            End If
            If tcConectionWizard.SelectedTab Is tpgProduct And tConnectionType = ConnectionTypes.UPGRADE And bRemainingDaysAdded = False And iCustomerID <> 0 And txtPhoneNo.Text.Trim <> "" Then
                Dim drDays = mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                ' This is the same one-time renewal-date adjustment as in the older handler,
                ' guarded by the same flag.
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, drDays, dtpConnectionRenewalDate.Value)
                bRemainingDaysAdded = True
            End If
            'Pickup Exclusive Customer Information
            If tcConectionWizard.SelectedTab Is tpgCustomer And (tConnectionType = ConnectionTypes.NEW_ Or tConnectionType = ConnectionTypes.MIGRATE) Then
                If intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID AndAlso iCustomerID > 0 AndAlso (iCustomerID <> intExistCustomerCheck) Then
                    Dim dsCustomer As DataSet = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                    If Not dsCustomer Is Nothing Then

                        If dsCustomer.Tables("tblConnection").Rows.Count > 0 Then
                            UcCustomerPanel2.IsExistingCustomer = True
                            UcCustomerPanel2.EnableIsExistingCustomer = False
                            ' Recording the ID in both outcomes stops repeat lookups; a Nothing
                            ' result records nothing, so the next visit asks the service again.
                            intExistCustomerCheck = iCustomerID
                            UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                        Else
                            UcCustomerPanel2.IsExistingCustomer = False
                            UcCustomerPanel2.EnableIsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Beyond clearing the guard flag, this handler restores the cursor in case the wait
            ' cursor was set before the failure, and shows the error text.
            mboolValidatedOnce = False
            Me.Cursor = Cursors.Arrow()
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selection back to the page named in tpPreviousTabPageNew, matching names without
    ''' regard to case. A name outside the five listed pages leaves the selection unchanged.
    ''' </summary>
    Private Sub SelectTab()
        Try
            Select Case tpPreviousTabPageNew
                Case TabPagesNew.tpgProduct.ToString
                    tcConectionWizard.SelectedTab = Me.tpgProduct
                Case TabPagesNew.tpgCustomer.ToString
                    tcConectionWizard.SelectedTab = Me.tpgCustomer
                Case TabPagesNew.tpgBoltons.ToString
                    tcConectionWizard.SelectedTab = Me.tpgBoltons
                Case TabPagesNew.tpgProofs.ToString
                    tcConectionWizard.SelectedTab = Me.tpgProofs
                Case TabPagesNew.tpgCreditCheck.ToString
                    tcConectionWizard.SelectedTab = Me.tpgCreditCheck
            End Select
        Catch ex As Exception
            ' Failures pass to the caller, whose Catch shows the message.
            Throw ex
        End Try
    End Sub


End Class
