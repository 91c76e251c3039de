' Handles page changes in the connection wizard's tab control. Two alternative handlers each do
' three things in order. First, while the customer panel holds a new customer, they validate and
' save that customer. Next, on a forward move, they check the mandatory fields of each page being
' left and return to the failing page. Last, they prepare the controls of the page just entered.
' They share the remembered previous page (tpPreviousTabPage as an index, and tpPreviousTabPageNew
' as a page name, used by the second handler and SelectTab) and once-only flags. Option Compare
' Text makes the name comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Cleared when a single-step move fails validation and the wizard is sent back to the previous
    ''' page.
    ''' </summary>
    Dim bNextButtonTabchange As Boolean

    ''' <summary>
    ''' Set after the upgrade renewal date has been extended, so later visits to the product page
    ''' skip the remaining-days lookup.
    ''' </summary>
    Dim bRemainingDaysAdded As Boolean

    'avoids validating the customer again while changing tabs
    Dim mboolValidatedOnce As Boolean
    ''' <summary>
    ''' Index-based handler: the previous page is kept only as an index in tpPreviousTabPage, and a
    ''' failed validation goes back by setting SelectedIndex. The per-page setup further down runs
    ''' even after a single-step move has been sent back.
    ''' </summary>
    Private Sub OnTabSelectionChangedOld()
        Try
            Dim bManualCreditCheck As Boolean = False
            ' A true value in the OK button's Tag turns off mandatory-field validation below. A
            ' Tag that CBool cannot convert throws, and the catch reports it.
            If btnOK.Tag IsNot Nothing Then bManualCreditCheck = CBool(btnOK.Tag)

            ' Both tests are always evaluated (And, not AndAlso). While the panel reports a new
            ' customer, calls alternate: one validates and saves, and the next only clears the
            ' flag. Neither call reaches the mandatory checks or the page setup below.
            If Not tcConectionWizard.SelectedTab Is tpgProofs And Not tpPreviousTabPage = TabPages.tpCustomer Then
                If UcCustomerPanel2.IsNewCustomer Then
                    If mboolValidatedOnce Then
                        mboolValidatedOnce = False
                        Exit Sub
                    End If
                    mboolValidatedOnce = True

                    Me.Cursor = Cursors.WaitCursor
                    ' The panel's address details are shown and its history link hidden only when
                    ' validation passes and the customer has been updated.
                    If ValidateCustomerBeforeSaveUsingControl() Then
                        Call Me.UpdateCustomerUsingControl(True)
                        UcCustomerPanel2.HideAddressMoreInfo = False
                        UcCustomerPanel2.lnklblCustomerHistory.Visible = False
                    End If
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
            End If

            ' Only forward moves are validated. Backward moves, moves with the retail flag off,
            ' and moves with the manual credit check flag set fall to the Else branch, which only
            ' records the new index.
            If tpPreviousTabPage < tcConectionWizard.SelectedIndex AndAlso tcConectionWizard.SelectedIndex <> -1 AndAlso bRetailMAndetoryFieldValidationRequired AndAlso bManualCreditCheck = False Then
                Dim strDisplayMessage As String = ""
                Dim bValidText As Boolean

                ' For a jump over several pages, each page in between is checked in turn, because
                ' tpPreviousTabPage advances after each pass. For example, moving from 1 to 4
                ' validates pages 1, 2 and 3 and ends with tpPreviousTabPage = 4. If page 2 fails,
                ' the wizard returns to page 2.
                If tcConectionWizard.SelectedIndex - tpPreviousTabPage > 1 Then

                    'Mandatory validation
                    For itab As Integer = tpPreviousTabPage To tcConectionWizard.SelectedIndex - 1

                        bValidText = ValidateTabMandetoryFields(tpPreviousTabPage, strDisplayMessage)

                        If bValidText = False Then

                            ' A message of zero or one character is not shown, but the move is
                            ' still undone.
                            If strDisplayMessage.Length > 1 Then
                                mCommon.MsgBox(strDisplayMessage, MsgBoxStyle.Information, "salestar connect")
                            End If

                            tcConectionWizard.SelectedIndex = tpPreviousTabPage
                            Exit Sub

                        Else

                            'set the tabid for previousTabPage
                            tpPreviousTabPage = itab + 1

                        End If
                    Next
                Else

                    ' Single-step move: only the page being left is checked.
                    bValidText = ValidateTabMandetoryFields(tpPreviousTabPage, strDisplayMessage)

                    'Mandatory validation
                    If bValidText = False Then

                        If strDisplayMessage.Length > 1 Then
                            mCommon.MsgBox(strDisplayMessage, MsgBoxStyle.Information, "salestar connect")
                        End If

                        bNextButtonTabchange = False
                        tcConectionWizard.SelectedIndex = tpPreviousTabPage

                    Else

                        'set the tabid for previousTabPage
                        tpPreviousTabPage = tcConectionWizard.SelectedIndex

                    End If
                End If
            Else
                ' Records the page now shown, so the next forward move is validated from it.
                If tpPreviousTabPage <> tcConectionWizard.SelectedIndex Then
                    'set the tabid for previousTabPage
                    tpPreviousTabPage = tcConectionWizard.SelectedIndex
                End If
            End If
            ' Credit-check page setup. The rules below are applied in sequence and later ones
            ' override earlier ones: the status-based lock on the connection count, then upgrade,
            ' then manual sale, then credit status values 1 or 4.
            If tcConectionWizard.SelectedTab Is tpgCreditCheck Then
                txtNumberOfConnectionsRequired.Enabled = True
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                    ' Existing connection rows mean an earlier credit check result is restored
                    ' instead of the default button and checkbox states being set.
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        CheckPreviousCreditCheckResult()
                    Else
                        'Deactivate button for manual sale as we do not do tarrif credit check for manual sale
                        If Not bIsManualSale And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            btnCreditCheck.Enabled = False
                        End If
                        chkManualCreditCheckWithoutConnect.Enabled = True

                        EnableDisableCreditControls(False)

                    End If

                    ' Index 0 of the status list leaves the connection count editable, and any
                    ' later entry locks it.
                    If cmbCreditStatus.SelectedIndex > 0 Then
                        txtNumberOfConnectionsRequired.Enabled = False
                    Else
                        txtNumberOfConnectionsRequired.Enabled = True
                    End If

                    If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                        btnCreditCheck.Enabled = False
                        chkManualCreditCheckWithoutConnect.Enabled = False

                    End If

                    If bIsManualSale Then
                        btnCreditCheck.Enabled = False
                    End If

                    ' With status value 1 or 4, the credit check button is always disabled. The
                    ' manual checkbox stays usable only if it is already ticked, so it can be
                    ' unticked but not newly ticked.
                    If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                        btnCreditCheck.Enabled = False
                        If chkManualCreditCheckWithoutConnect.Checked = False Then
                            chkManualCreditCheckWithoutConnect.Enabled = False

                        Else
                            chkManualCreditCheckWithoutConnect.Enabled = True

                        End If

                    End If
                Else
                    ' For any other tariff process ID, the manual checkbox is locked.
                    chkManualCreditCheckWithoutConnect.Enabled = False
                End If
            End If
            ' Product page for tariff process 11 with an automatic credit check. The connection
            ' definition decides whether the phone number fields can be typed in. Upgrades keep
            ' their phone fields untouched either way.
            If tcConectionWizard.SelectedTab Is tpgProduct Then
                If intTariffEbusinessProcessID = 11 Then 'Tarriff Credit Check
                    If Not bIsManualSale And chkManualCreditCheckWithoutConnect.Checked = False Then
                        If Not dtConnectionDefinition Is Nothing Then
                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                ' If no definition row matches the ID, indexing (0) throws, and
                                ' the catch shows the exception message.
                                Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnectionDefinition Is Nothing AndAlso drConnectionDefinition.Table.Rows.Count > 0 Then
                                    ' When the network assigns the number, both phone boxes are
                                    ' emptied and disabled. Otherwise they are re-enabled, and the
                                    ' first is made editable.
                                    If drConnectionDefinition("IsNetworkAssignsPhoneNumber") = True Then

                                        If Not tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""

                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If Not tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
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

            'Remaining Days
            If tcConectionWizard.SelectedTab Is tpgProduct And tConnectionType = mCommon.ConnectionTypes.UPGRADE And bRemainingDaysAdded = False And iCustomerID <> 0 And txtPhoneNo.Text.Trim() <> "" Then
                ' The flag is set after the date is moved, so the renewal date is extended at most
                ' once per form, and a failed call is tried again on a later visit. A result of 45
                ' moves the renewal date 45 days later, and 0 leaves it unchanged.
                Dim oResult As Object = mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                ' The extended date is written through the picker's Text property, so it passes
                ' through its string form.
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, oResult, dtpConnectionRenewalDate.Value)
                bRemainingDaysAdded = True
            End If

            ' Existing-customer lookup on the customer page for new or migrate connections under
            ' process 13. intExistCustomerCheck remembers the last customer ID looked up, so
            ' revisits with the same customer make no service call.
            If Me.tcConectionWizard.SelectedTab Is tpgCustomer And (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) Then
                If intEBusinessProcessID = 13 AndAlso iCustomerID > 0 AndAlso iCustomerID <> intExistCustomerCheck Then
                    Dim dsCustomer As DataSet = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                    ' A Nothing result leaves intExistCustomerCheck unchanged, so the lookup is
                    ' tried again on the next visit. A missing tblConnection table makes Tables
                    ' return Nothing, which throws into the catch.
                    If Not dsCustomer Is Nothing Then
                        If dsCustomer.Tables("tblConnection").Rows.Count > 0 Then
                            Me.UcCustomerPanel2.IsExistingCustomer = True
                            Me.UcCustomerPanel2.EnableIsExistingCustomer = False
                            intExistCustomerCheck = iCustomerID
                            ' Only the first connection row's phone number is used, and DBNull
                            ' becomes an empty string. The existing-customer flag is then locked
                            ' on.
                            Me.UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                        Else
                            Me.UcCustomerPanel2.IsExistingCustomer = False
                            Me.UcCustomerPanel2.EnableIsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every exception is reported here. Clearing the flag makes the next tab change
            ' validate a new customer again.
            mboolValidatedOnce = False
            Me.Cursor = Cursors.Arrow
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Name-aware handler: after each accepted move, the previous index is passed through
    ''' GetSelectedTab, and that page's name is stored in tpPreviousTabPageNew. SelectTab uses this
    ''' name to return after a failed multi-page jump. A failed single-step move exits before any
    ''' page setup.
    ''' </summary>
    Private Sub OnTabSelectionChangedNew()
        Try
            Dim bManualCreditCheck As Boolean = False
            If btnOK.Tag IsNot Nothing Then bManualCreditCheck = CBool(btnOK.Tag)

            ' The new-customer save is skipped when the page being left, by stored name, is the
            ' product page, as well as when entering the proofs page.
            If Not tcConectionWizard.SelectedTab Is tpgProofs And Not tpPreviousTabPageNew = TabPagesNew.tpgProduct.ToString Then
                If UcCustomerPanel2.IsNewCustomer Then
                    If mboolValidatedOnce Then
                        mboolValidatedOnce = False
                        Exit Sub
                    End If
                    mboolValidatedOnce = True

                    Me.Cursor = Cursors.WaitCursor
                    If ValidateCustomerBeforeSaveUsingControl() Then
                        Call Me.UpdateCustomerUsingControl(True)
                        UcCustomerPanel2.HideAddressMoreInfo = False
                        UcCustomerPanel2.lnklblCustomerHistory.Visible = False
                    End If
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
            End If

            ' When leaving the customer page for index 2 or later, the wizard first goes to index
            ' 1 and runs ValidateTabsOnChange. It moves on only if that passes. For example,
            ' customer to index 3: on a pass it returns to 3, and on a failure it stays on 1. The
            ' code below then works with whichever index is current.
            If tpPreviousTabPage = TabPages.tpCustomer And tcConectionWizard.SelectedIndex >= 2 Then
                Dim SelectedTab As Integer = tcConectionWizard.SelectedIndex

                'Selected Index is set to "1" and Validation is done for Customer. Then set back to the Selected Index.
                tcConectionWizard.SelectedIndex = 1
                If ValidateTabsOnChange() Then
                    tcConectionWizard.SelectedIndex = SelectedTab
                End If
            End If

            If tpPreviousTabPage < tcConectionWizard.SelectedIndex AndAlso tcConectionWizard.SelectedIndex <> -1 AndAlso bRetailMAndetoryFieldValidationRequired AndAlso bManualCreditCheck = False Then
                Dim strDisplayMessage As String = ""
                Dim bValidText As Boolean

                If tcConectionWizard.SelectedIndex - tpPreviousTabPage > 1 Then

                    'Mandatory validation
                    For itab As Integer = tpPreviousTabPage To tcConectionWizard.SelectedIndex - 1

                        ' Same page-by-page walk as in OnTabSelectionChangedOld. Here each
                        ' advanced index is also remapped through GetSelectedTab and named in
                        ' tpPreviousTabPageNew.
                        bValidText = ValidateTabMandetoryFields(tpPreviousTabPage, strDisplayMessage)

                        If bValidText = False Then

                            If strDisplayMessage.Length > 1 Then
                                mCommon.MsgBox(strDisplayMessage, MsgBoxStyle.Information, "salestar connect")
                            End If

                            ' Goes back by the stored page name rather than by index, then stops
                            ' before any page setup.
                            SelectTab()
                            Exit Sub

                        Else

                            'set the tabid for previousTabPage
                            tpPreviousTabPage = itab + 1
                            tpPreviousTabPage = GetSelectedTab(tpPreviousTabPage)
                            ' TabPages throws for an index outside the collection, and the catch
                            ' reports it.
                            tpPreviousTabPageNew = tcConectionWizard.TabPages(tpPreviousTabPage).Name

                        End If
                    Next
                Else

                    bValidText = ValidateTabMandetoryFields(tpPreviousTabPage, strDisplayMessage)

                    'Mandatory validation
                    If bValidText = False Then

                        If strDisplayMessage.Length > 1 Then
                            mCommon.MsgBox(strDisplayMessage, MsgBoxStyle.Information, "salestar connect")
                        End If

                        bNextButtonTabchange = False
                        tcConectionWizard.SelectedIndex = tpPreviousTabPage
                        ' Leaving here skips the page setup below for the page that was just
                        ' undone.
                        Exit Sub

                    Else

                        'set the tabid for previousTabPage
                        tpPreviousTabPage = tcConectionWizard.SelectedIndex
                        tpPreviousTabPage = GetSelectedTab(tpPreviousTabPage)
                        tpPreviousTabPageNew = tcConectionWizard.TabPages(tpPreviousTabPage).Name

                    End If
                End If
            Else
                ' Unvalidated or backward moves still refresh both the index and the name of the
                ' previous page, so SelectTab and the skip test above see the page now shown.
                If tpPreviousTabPage <> tcConectionWizard.SelectedIndex Then
                    'set the tabid for previousTabPage
                    tpPreviousTabPage = tcConectionWizard.SelectedIndex
                    tpPreviousTabPage = GetSelectedTab(tpPreviousTabPage)
                    tpPreviousTabPageNew = tcConectionWizard.TabPages(tpPreviousTabPage).Name
                End If
            End If
            If tcConectionWizard.SelectedTab Is tpgCreditCheck Then
                txtNumberOfConnectionsRequired.Enabled = True
                If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                        CheckPreviousCreditCheckResult()
                    Else
                        'Deactivate button for manual sale as we do not do tarrif credit check for manual sale
                        If Not bIsManualSale And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            ' A manual sale forces the manual credit check on and locks it, so the
                            ' credit check button stays off.
                            If bIsManualSale Then

                                btnCreditCheck.Enabled = False
                                chkManualCreditCheckWithoutConnect.Checked = True
                                chkManualCreditCheckWithoutConnect.Enabled = False

                            Else
                                btnCreditCheck.Enabled = False
                            End If
                        End If

                        ' The check box is re-enabled here unless this is a manual sale. The upgrade
                        ' and status rules below may disable it again.
                        chkManualCreditCheckWithoutConnect.Enabled = Not bIsManualSale

                        ' The checkbox tick state is passed straight to
                        ' EnableDisableCreditControls.
                        If chkManualCreditCheckWithoutConnect.Checked = False Then
                            EnableDisableCreditControls(False)
                        Else
                            EnableDisableCreditControls(True)
                        End If
                    End If

                    If cmbCreditStatus.SelectedIndex > 0 Then
                        txtNumberOfConnectionsRequired.Enabled = False
                    Else
                        txtNumberOfConnectionsRequired.Enabled = True
                    End If

                    If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                        btnCreditCheck.Enabled = False
                        chkManualCreditCheckWithoutConnect.Enabled = False

                    End If

                    If bIsManualSale Then
                        btnCreditCheck.Enabled = False
                    End If

                    If cmbCreditStatus.SelectedValue = 1 Or cmbCreditStatus.SelectedValue = 4 Then
                        btnCreditCheck.Enabled = False
                        If chkManualCreditCheckWithoutConnect.Checked = False Then
                            chkManualCreditCheckWithoutConnect.Enabled = False

                        Else
                            chkManualCreditCheckWithoutConnect.Enabled = True

                        End If

                    End If
                Else
                    ' For tariff processes other than 11 and 13, the checkbox is locked. With
                    ' network 5 and ConnectionType 4, it is also ticked.
                    chkManualCreditCheckWithoutConnect.Enabled = False
                    If iNetworkID = 5 And ConnectionType = 4 Then
                        chkManualCreditCheckWithoutConnect.Checked = True
                    End If
                End If
            End If
            ' Same phone-number rule as in OnTabSelectionChangedOld: the connection definition row
            ' decides whether the phone boxes are cleared and disabled or enabled. Upgrades and
            ' manual credit checks leave them alone.
            If tcConectionWizard.SelectedTab Is tpgProduct Then
                If intTariffEbusinessProcessID = 11 Then 'Tarriff Credit Check
                    If Not bIsManualSale And chkManualCreditCheckWithoutConnect.Checked = False Then
                        If Not dtConnectionDefinition Is Nothing Then
                            If iConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                                Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                                If Not drConnectionDefinition Is Nothing AndAlso drConnectionDefinition.Table.Rows.Count > 0 Then
                                    If drConnectionDefinition("IsNetworkAssignsPhoneNumber") = True Then

                                        If Not tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                                            txtPhoneNo.Text = ""
                                            txtRePhoneNo.Text = ""

                                            txtPhoneNo.Enabled = False
                                            txtRePhoneNo.Enabled = False
                                        End If
                                    Else
                                        If Not tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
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

            'Remaining Days
            If tcConectionWizard.SelectedTab Is tpgProduct And tConnectionType = mCommon.ConnectionTypes.UPGRADE And bRemainingDaysAdded = False And iCustomerID <> 0 And txtPhoneNo.Text.Trim() <> "" Then
                ' Same once-per-form renewal-date extension as in OnTabSelectionChangedOld. The
                ' flag is set only after the date has moved.
                Dim oResult As Object = mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNo.Text, iNetworkID, dtpConnectionDate.Value, 0)
                dtpConnectionRenewalDate.Text = DateAdd(DateInterval.Day, oResult, dtpConnectionRenewalDate.Value)
                bRemainingDaysAdded = True
            End If

            ' Same cached existing-customer lookup as in OnTabSelectionChangedOld, keyed on
            ' intExistCustomerCheck.
            If Me.tcConectionWizard.SelectedTab Is tpgCustomer And (tConnectionType = mCommon.ConnectionTypes.NEW_ Or tConnectionType = mCommon.ConnectionTypes.MIGRATE) Then
                If intEBusinessProcessID = 13 AndAlso iCustomerID > 0 AndAlso iCustomerID <> intExistCustomerCheck Then
                    Dim dsCustomer As DataSet = Common.oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                    If Not dsCustomer Is Nothing Then
                        If dsCustomer.Tables("tblConnection").Rows.Count > 0 Then
                            Me.UcCustomerPanel2.IsExistingCustomer = True
                            Me.UcCustomerPanel2.EnableIsExistingCustomer = False
                            intExistCustomerCheck = iCustomerID
                            Me.UcCustomerPanel2.ExistingPhoneNumber = IIf(IsDBNull(dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", dsCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                        Else
                            Me.UcCustomerPanel2.IsExistingCustomer = False
                            Me.UcCustomerPanel2.EnableIsExistingCustomer = True
                            intExistCustomerCheck = iCustomerID
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Clearing the flag makes the next page change validate a new customer again, and the
            ' cursor is restored in case the error came during that validation.
            mboolValidatedOnce = False
            Me.Cursor = Cursors.Arrow
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Selects the page whose name matches tpPreviousTabPageNew, compared case-insensitively under
    ''' Option Compare Text. A name that matches none of the five pages leaves the selection
    ''' unchanged. Exceptions are rethrown to the caller, whose catch shows them.
    ''' </summary>
    Private Sub SelectTab()
        Try
            Select Case tpPreviousTabPageNew
                Case TabPagesNew.tpgProduct.ToString
                    tcConectionWizard.SelectedTab = tpgProduct

                Case TabPagesNew.tpgCustomer.ToString
                    tcConectionWizard.SelectedTab = tpgCustomer

                Case TabPagesNew.tpgBoltons.ToString
                    tcConectionWizard.SelectedTab = tpgBoltons

                Case TabPagesNew.tpgProofs.ToString
                    tcConectionWizard.SelectedTab = tpgProofs

                Case TabPagesNew.tpgCreditCheck.ToString
                    tcConectionWizard.SelectedTab = tpgCreditCheck
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
