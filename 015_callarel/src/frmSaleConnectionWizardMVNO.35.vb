' Drives user choices on the connection sale wizard: picking a tariff or handset, typing a phone
' number, switching between integrated and manual credit checks, changing payment type, setting
' the connection count and choosing from several matched addresses. Tariff and handset choices
' look the product up with SearchDetails, add it, then recompute GP and deal value. The
' credit-check handlers share the flags mboolCreditCheckSucsess, mbooIsManualCreditCheck,
' bCheckStatus and bchkManualCreditCheckWithoutConnect, and they set each other's checkboxes, so
' one handler's change runs the other's code. Each cancel of a network registration shows a
' progress window on a second thread and closes it by setting mCommon.gbAbortPregressThread.
' Option Compare Text makes string = tests in this file case-insensitive.
Option Compare Text

Imports callarel.ConfigurationManager
Imports System.Data.SqlClient
Imports Calritro.View.Common.cSession
Imports System.Threading
Imports Calritro.View.UserControls

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    ''' <summary>
    ''' On Enter, the combo's Tag, if set, is cast to a Product and compared with the current
    ''' selection. If Tag holds product 42 and 42 is still selected, nothing happens, so the same
    ''' tariff is not added twice. A selection of -1 clears Tag and stops. Any other value, such as
    ''' 57, goes on to TariffSelect and then the restriction update.
    ''' </summary>
    Private Sub cmbTariffSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTariffSearch.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' With no Tag yet, every Enter goes straight to TariffSelect.
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        Dim objProduct As Product = CType(cmbTariffSearch.Tag, Product)
                        If Me.cmbTariffSearch.SelectedValue = objProduct.pProductID Then
                            Exit Sub
                        ElseIf Me.cmbTariffSearch.SelectedValue = -1 Then
                            cmbTariffSearch.Tag = Nothing
                            Exit Sub
                        End If
                    End If
                    TariffSelect()
                    EnableDisableHandsetTariffRestriction()
            End Select
        Catch ex As Exception
            ' TariffSelect rethrows its errors, so they end here and are shown upper-cased in an
            ' information box instead of leaving the event.
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the selected ID is positive, SearchDetails fills objProduct for it,
    ''' and rtnValPropProductIDs is True. The add happens before CalculateGP and CalculateDealValue,
    ''' so both totals are worked out with the new tariff included. A failed lookup while
    ''' rtnValPropProductIDs is True shows "Product not found". When rtnValPropProductIDs is False,
    ''' nothing is added or shown, and the function's default result of False is returned.
    ''' </summary>
    Private Function TariffSelect() As Boolean
        Dim blnExist As Boolean = False
        Try

            Dim objProduct As New Product
            ' IDs of zero or below, including the -1 "nothing selected" value, never reach
            ' SearchDetails.
            If Me.cmbTariffSearch.SelectedValue > 0 Then
                If (SearchDetails(Me.cmbTariffSearch.SelectedValue, 0, objProduct)) AndAlso (rtnValPropProductIDs) Then
                    addTariff()
                    CalculateGP()
                    CalculateDealValue()
                    Return True
                ElseIf Me.cmbTariffSearch.SelectedValue > 0 And rtnValPropProductIDs Then
                    MsgBox("Product not found", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            blnExist = False
            ' The caller's handler shows the message to the user.
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Same gate as the Enter handler, except that choosing -1 also clears txtSelectedDevice and
    ''' calls Handsetselect. With -1 selected, Handsetselect fails its positive-ID check and returns
    ''' False without changing the sale.
    ''' </summary>
    Private Sub cmbPhoneSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPhoneSearch.DropDownClosed
        Try
            If Not cmbPhoneSearch.Tag Is Nothing Then
                Dim objProduct As Product = CType(cmbPhoneSearch.Tag, Product)
                If Me.cmbPhoneSearch.SelectedValue = objProduct.pProductID Then
                    Exit Sub
                ElseIf Me.cmbPhoneSearch.SelectedValue = -1 Then
                    cmbPhoneSearch.Tag = Nothing
                    txtSelectedDevice.Text = ""
                    ' The restriction update is skipped on this path because of the Exit Sub that
                    ' follows.
                    Handsetselect()
                    Exit Sub
                End If
            End If
            Handsetselect()
            EnableDisableHandsetTariffRestriction()
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard twin of the DropDownClosed handler. On -1 it clears Tag and the device text but
    ''' does not call Handsetselect.
    ''' </summary>
    Private Sub cmbPhoneSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPhoneSearch.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If Not cmbPhoneSearch.Tag Is Nothing Then
                        Dim objProduct As Product = CType(cmbPhoneSearch.Tag, Product)
                        If Me.cmbPhoneSearch.SelectedValue = objProduct.pProductID Then
                            Exit Sub
                        ElseIf Me.cmbPhoneSearch.SelectedValue = -1 Then
                            cmbPhoneSearch.Tag = Nothing
                            txtSelectedDevice.Text = ""
                            Exit Sub
                        End If
                    End If
                    Handsetselect()
                    EnableDisableHandsetTariffRestriction()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors TariffSelect for handsets but does not test rtnValPropProductIDs. After the add and
    ''' the two recalculations it refreshes the device's trackables.
    ''' </summary>
    Private Function Handsetselect() As Boolean
        Dim blnExist As Boolean = False
        Try

            Dim objProduct As New Product
            If Me.cmbPhoneSearch.SelectedValue > 0 Then
                If SearchDetails(Me.cmbPhoneSearch.SelectedValue, 0, objProduct) Then
                    AddPhone()
                    CalculateGP()
                    CalculateDealValue()
                    DisplaySelectedDeviceTrackables()
                    Return True
                Else
                    ' A product that SearchDetails cannot find is deselected, so the combo does
                    ' not show a handset that was never added.
                    Me.cmbPhoneSearch.SelectedValue = -1
                    Return False
                End If
            End If
        Catch ex As Exception
            blnExist = False
            ' The error goes up to the calling combo handler, which reports it.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Accepts only digits, '+' and backspace (Chr(8)); InStr returns 0 for any other key, and that
    ''' key is blanked with Chr(0). The text the key would produce is then checked with
    ''' mCommon.ValidatePhoneNumber. For example, "0123" plus "4" is checked as "01234", and the key
    ''' is blanked if that fails.
    ''' </summary>
    Private Sub txtPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim strPhoneNo As String
            If InStr("1234567890+" & Chr(8), e.KeyChar) <= 0 Then
                e.KeyChar = Chr(0)
                Exit Sub
            Else
                ' Backspace checks the current trimmed text as it stands, not the text with a
                ' character removed.
                If e.KeyChar = Chr(8) Then
                    strPhoneNo = txtPhoneNo.Text.Trim
                Else
                    ' The new character is always treated as added at the end, whatever the caret
                    ' position.
                    strPhoneNo = txtPhoneNo.Text.Trim & CStr(e.KeyChar)
                End If
                ' An empty result is not validated, so the first keystroke into an empty box is
                ' checked as that single character.
                If strPhoneNo <> "" Then


                    If mCommon.ValidatePhoneNumber(strPhoneNo, False) = False Then
                        e.KeyChar = Chr(0)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' This handler has two paths. After a successful credit check or prepay registration, any
    ''' change asks whether to cancel the registration; process IDs 11 and 13 leave without asking.
    ''' Before any registration, the box simply switches between integrated mode (checked) and
    ''' manual credit check (unchecked). Both paths then apply the prepay rules for the current
    ''' connection definition and mirror the opposite state onto chkManualCreditCheckWithoutConnect.
    ''' </summary>
    Private Sub chkRegisterConAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRegisterConAuto.CheckedChanged
        Dim biPrePay As Boolean
        Dim drow As DataRow
        Dim drows As DataRow()
        Dim Ans As Integer
        Dim thrProgress As Thread
        Try

            If (mboolCreditCheckSucsess Or mboolPrePayRegisterSucess) Then

                ' mboolmsgPop stops a second prompt. Setting CheckState back to Checked below
                ' raises this event again, and in that nested call Ans stays 0, so it only
                ' re-checks the box and clears the flag.
                If Not mboolmsgPop Then
                    If intTariffEbusinessProcessID <> 11 AndAlso intTariffEbusinessProcessID <> 13 Then
                        Ans = mCommon.MsgBox("This connection has already registered with the network." & vbCrLf & "Do you want to cancel the registration?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                    Else
                        Exit Sub
                    End If
                    mboolmsgPop = True

                End If
                ' 6 is the numeric value of the Yes result.
                If Ans = 6 Then
                    mCommon.gbAbortPregressThread = False
                    mCommon.gsProgressMessage = "Cancelling network registration..."
                    ' The progress window runs on its own thread while Cancle3Sale blocks this
                    ' one. Every exit path, including the Catch, sets gbAbortPregressThread to
                    ' True so the window closes.
                    thrProgress = New Thread(AddressOf mCommon.ShowProgressWindow)
                    thrProgress.Start()

                    ' On success the sale drops to manual credit check with status 1, and the
                    ' Credit Check button is disabled. On failure the box is checked again, so the
                    ' registration and the form stay as they were.
                    If Cancle3Sale(Me.iNetworkID, "NOTRQ") = True Then
                        mCommon.gbAbortPregressThread = True
                        mbooIsManualCreditCheck = True
                        EnableDisableCreditControls(True)
                        Me.cmbCreditStatus.SelectedValue = 1
                        btnCreditCheck.Enabled = False
                        mboolmsgPop = False
                    Else
                        mCommon.gbAbortPregressThread = True
                        MsgBox("Unable to connect to three network." & vbCrLf & "Please try again later.", MsgBoxStyle.Information, "salestar connect")
                        Me.chkRegisterConAuto.CheckState = CheckState.Checked
                        mboolmsgPop = False
                        Exit Sub
                    End If
                Else
                    Me.chkRegisterConAuto.CheckState = CheckState.Checked
                    mboolmsgPop = False
                    Exit Sub
                End If
            Else
                ' Checked means integrated checking: credit fields are locked and btnCreditCheck
                ' is enabled. On network 3 the status combo takes mintCreditStatusID.
                If Me.chkRegisterConAuto.CheckState = CheckState.Checked Then
                    mbooIsManualCreditCheck = False
                    EnableDisableCreditControls(False)
                    btnCreditCheck.Enabled = True
                    If iNetworkID = 3 Then
                        If mintCreditStatusID = 0 Then
                            Me.cmbCreditStatus.SelectedValue = mintCreditStatusID
                        Else
                            Me.cmbCreditStatus.SelectedValue = mintCreditStatusID
                        End If
                    End If
                ElseIf Me.chkRegisterConAuto.CheckState = CheckState.Unchecked Then 'Manual Credit Check
                    mbooIsManualCreditCheck = True
                    mboolHandsetChange = False
                    EnableDisableCreditControls(True)
                    btnCreditCheck.Enabled = False
                    ' In manual mode on network 3, a stored status of 0 is shown as 1 instead.
                    If iNetworkID = 3 Then
                        If mintCreditStatusID = 0 Then
                            Me.cmbCreditStatus.SelectedValue = 1
                        Else
                            Me.cmbCreditStatus.SelectedValue = mintCreditStatusID
                        End If
                    End If
                End If
            End If
            ' Runs after either path. A prepay connection definition disables the credit and
            ' payment panels and forces status 0. If no row matches iConnectionDefinitionID, the
            ' panels are left as they are.
            drows = (dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID))
            If drows.Length > 0 Then
                drow = drows(0)
                biPrePay = CBool(drow("bPrePay"))
                If biPrePay = True Then
                    pnlCreditCheck.Enabled = False
                    pnlPaymentMethod.Enabled = False
                    Me.cmbCreditStatus.SelectedValue = 0
                Else
                    pnlCreditCheck.Enabled = True
                    pnlPaymentMethod.Enabled = True
                End If
            End If
            ' This flag is True while the manual checkbox is set from here, so that checkbox's
            ' handler takes its no-prompt branches. It is cleared straight after.
            bchkManualCreditCheckWithoutConnect = True
            If chkRegisterConAuto.Checked = False Then
                chkManualCreditCheckWithoutConnect.Checked = True
            Else
                chkManualCreditCheckWithoutConnect.Checked = False
            End If
            bchkManualCreditCheckWithoutConnect = False

        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box needs the SaleChangeRestrictions right. The current user may hold it, or
    ''' another employee may grant it through an override log-on in frmUserRightsValidate. If both
    ''' fail, the box is unchecked and nothing is refiltered.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkOverrideHTRestrictions.Checked Then
            Dim blnIsAdmin As Boolean = False
            If Not mCommon.CheckUserRight(eUserRights.SaleChangeRestrictions, blnIsAdmin, False) Then
                If Not frmUserRightsValidate.VerifyUserRight(eUserRights.SaleChangeRestrictions, cSession.LogOnType.Override, cSession.LogedInEmployeeID, True) Then
                    chkOverrideHTRestrictions.Checked = False
                    Exit Sub
                Else
                    ' On every allowed path, only a combo with nothing selected (-1) gets its list
                    ' rebuilt from dtProduct, so a handset or tariff already chosen keeps its
                    ' place.
                    If Me.cmbPhoneSearch.SelectedValue = -1 Then
                        FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    End If
                    If Me.cmbTariffSearch.SelectedValue = -1 Then
                        FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                    End If
                End If
            Else
                If Me.cmbPhoneSearch.SelectedValue = -1 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If
                If Me.cmbTariffSearch.SelectedValue = -1 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            End If
        Else
            If Me.cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            End If
            If Me.cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only when a credit check has succeeded, the stored Paytype is "BillMe", and this option
    ''' is being unchecked, meaning the user picked another payment type. Both answering No and a
    ''' failed cancel check the option again. That raises this event with Checked True, which
    ''' matches no branch and returns.
    ''' </summary>
    Private Sub optInvoice_CheckedChanged(sender As Object, e As System.EventArgs) Handles optInvoice.CheckedChanged
        Dim intAns As Integer
        Dim thrProgress As Thread
        Try
            If mboolCreditCheckSucsess Then
                If Paytype = "BillMe" Then
                    If optInvoice.Checked = False Then
                        intAns = mCommon.MsgBox("Changing the payment type will automatically cancel the current network registration." & vbCrLf _
                        & "You will also need to perform the credit check again." & vbCrLf _
                        & "Do you want to continue?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle), "salestar connect")
                        If intAns = MsgBoxResult.Yes Then
                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Cancelling network registration..."
                            thrProgress = New Thread(AddressOf mCommon.ShowProgressWindow)
                            thrProgress.Start()
                            ' The registration is cancelled on network 3 and the form is reset.
                            ' The user then has to run the credit check again. If the cancel
                            ' fails, the option is ticked again and the form is kept.
                            If Cancle3Sale(3, "NOTRQ") = True Then
                                mCommon.gbAbortPregressThread = True
                                ManuallyReset()
                                ' After a reset, only these two process IDs get the Credit Check
                                ' button back.
                                If intEBusinessProcessID = 13 OrElse intEBusinessProcessID = 11 Then
                                    btnCreditCheck.Enabled = True
                                End If
                            Else
                                mCommon.gbAbortPregressThread = True
                                MsgBox("Unable to connect to three network." & vbCrLf & "Please try again later.", MsgBoxStyle.Information, "salestar connect")
                                optInvoice.Checked = True
                            End If
                        Else
                            optInvoice.Checked = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Direct-debit twin of optInvoice_CheckedChanged, guarded by Paytype "DirectDebit". The
    ''' registration is cancelled on network ID 3 and the form is reset; if the cancel fails or the
    ''' user declines, this option is checked again.
    ''' </summary>
    Private Sub optDirectDebit_CheckedChanged(sender As Object, e As System.EventArgs) Handles optDirectDebit.CheckedChanged
        Dim intAns As Integer
        Dim thrProgress As Thread
        Try
            If mboolCreditCheckSucsess Then
                If Paytype = "DirectDebit" Then
                    If optDirectDebit.Checked = False Then
                        intAns = mCommon.MsgBox("Changing the payment type will automatically cancel the current network registration." & vbCrLf _
                        & "You will also need to perform the credit check again." & vbCrLf _
                        & "Do you want to continue?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle), "salestar connect")
                        If intAns = MsgBoxResult.Yes Then
                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Cancelling network registration..."
                            thrProgress = New Thread(AddressOf mCommon.ShowProgressWindow)
                            thrProgress.Start()
                            If Cancle3Sale(3, "NOTRQ") = True Then
                                mCommon.gbAbortPregressThread = True
                                ManuallyReset()
                                If intEBusinessProcessID = 13 OrElse intEBusinessProcessID = 11 Then
                                    btnCreditCheck.Enabled = True
                                End If
                            Else
                                mCommon.gbAbortPregressThread = True
                                MsgBox("Unable to connect to three network." & vbCrLf & "Please try again later.", MsgBoxStyle.Information, "salestar connect")
                                optDirectDebit.Checked = True
                            End If
                        Else
                            optDirectDebit.Checked = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the count at least 1. Val returns 0 for blank or non-numeric text such as "abc", so
    ''' that becomes "1", while "3x" gives 3 and is left alone. Writing "1" raises this event again,
    ''' but "1" passes both tests, so it stops there.
    ''' </summary>
    Private Sub txtNumberOfConnectionsRequired_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNumberOfConnectionsRequired.TextChanged
        If txtNumberOfConnectionsRequired.Text.Trim = "" Then
            txtNumberOfConnectionsRequired.Text = "1"
        End If
        If Val(txtNumberOfConnectionsRequired.Text) = 0 Then
            txtNumberOfConnectionsRequired.Text = "1"
        Else
        End If
    End Sub

    Private Sub chkManualCreditCheckWithoutConnect_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkManualCreditCheckWithoutConnect.CheckedChanged
        Try
            ' Applies only to tariffs with process ID 11 or 13, and never while an edit is
            ' loading. bCheckStatus True means integrated checking is currently in force.
            ' bchkManualCreditCheckWithoutConnect True means another handler is setting this box
            ' in code.
            If (intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13) And Not bIsEditModeLoad Then
                If chkManualCreditCheckWithoutConnect.Checked Then
                    ' This is a user tick while in integrated mode on a non-manual sale, so the
                    ' user is asked to confirm. Yes switches to manual checking and No puts the
                    ' box and the integrated controls back. Either answer enables the phone
                    ' fields.
                    If bCheckStatus = True AndAlso bchkManualCreditCheckWithoutConnect = False AndAlso bIsManualSale = False Then
                        If MessageBox.Show("Do you want to carry out credit checks manually?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            chkManualCreditCheckWithoutConnect.Checked = True
                            bCheckStatus = False
                            mbooIsManualCreditCheck = True
                            chkRegisterConAuto.Checked = False
                            chkRegisterConAuto.Enabled = False
                            EnableDisableCreditControls(True)
                            btnCreditCheck.Enabled = False
                        Else
                            ' Unticking here raises this event again before bCheckStatus is
                            ' updated. That nested call matches none of the branches, so it only
                            ' resets the tabs.
                            chkManualCreditCheckWithoutConnect.Checked = False
                            bCheckStatus = True
                            mbooIsManualCreditCheck = False
                            chkRegisterConAuto.Checked = True
                            chkRegisterConAuto.Enabled = True
                            EnableDisableCreditControls(False)
                            btnCreditCheck.Enabled = True
                        End If
                        txtPhoneNo.Enabled = True
                        txtRePhoneNo.Enabled = True
                    ElseIf bCheckStatus = True AndAlso bchkManualCreditCheckWithoutConnect = True Then
                        chkManualCreditCheckWithoutConnect.Checked = True
                        bCheckStatus = False
                        mbooIsManualCreditCheck = True
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                        EnableDisableCreditControls(True)
                        btnCreditCheck.Enabled = False
                    End If
                ElseIf bCheckStatus = False AndAlso bchkManualCreditCheckWithoutConnect = False Then
                    If MessageBox.Show("Deselecting this option, would result in the integrated credit check process.", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        chkManualCreditCheckWithoutConnect.Checked = False
                        bCheckStatus = True
                        mbooIsManualCreditCheck = False
                        cmbCreditStatus.SelectedIndex = 0
                        chkRegisterConAuto.Checked = True
                        chkRegisterConAuto.Enabled = True
                        EnableDisableCreditControls(False)
                        btnCreditCheck.Enabled = True
                        cmbCreditStatus.SelectedValue = 0
                        chkRomingAuth.Checked = False
                        txtMaxhandset.Text = ""
                        txtCreditLimt.Text = ""
                        txtreason.Text = ""
                        txtDepAmt.Text = ""
                        DepRef.Text = ""
                        txtCreditReference.Text = ""
                        txtAgreementReferenceNo.Text = ""
                        txtNumberOfConnectionsRequired.Enabled = False
                        btnCreditCheck.Enabled = True
                        ' The box is already unticked at this point, so this test comes down to
                        ' bIsManualSale. Manual sales keep the button disabled.
                        If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            btnCreditCheck.Enabled = False
                        End If
                    Else
                        chkManualCreditCheckWithoutConnect.Checked = True
                        bCheckStatus = False
                        mbooIsManualCreditCheck = True
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                        EnableDisableCreditControls(True)
                        btnCreditCheck.Enabled = False
                    End If
                    If bIsManualSale = False Then
                        txtPhoneNo.Text = ""
                        txtRePhoneNo.Text = ""
                        txtPhoneNo.Enabled = False
                        txtRePhoneNo.Enabled = False
                    End If
                ElseIf bCheckStatus = True AndAlso bchkManualCreditCheckWithoutConnect = True AndAlso Not bIsEditConnection Then
                    chkManualCreditCheckWithoutConnect.Checked = False
                    bCheckStatus = True
                    mbooIsManualCreditCheck = False
                    cmbCreditStatus.SelectedIndex = 0
                    chkRegisterConAuto.Checked = True
                    chkRegisterConAuto.Enabled = True
                    EnableDisableCreditControls(False)
                    btnCreditCheck.Enabled = True
                    cmbCreditStatus.SelectedValue = 0
                    chkRomingAuth.Checked = False
                    txtMaxhandset.Text = ""
                    txtCreditLimt.Text = ""
                    txtreason.Text = ""
                    txtDepAmt.Text = ""
                    DepRef.Text = ""
                    txtCreditReference.Text = ""
                    txtAgreementReferenceNo.Text = ""
                    txtNumberOfConnectionsRequired.Enabled = False
                    btnCreditCheck.Enabled = True
                    If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                        btnCreditCheck.Enabled = True
                    Else
                        btnCreditCheck.Enabled = False
                    End If
                End If
            End If
            ' This test reads intEBusinessProcessID, not the tariff's ID. The tariff options and
            ' services tabs are locked only for process 13 with the box unticked.
            If chkManualCreditCheckWithoutConnect.Checked = False AndAlso intEBusinessProcessID = 13 Then
                DisableEnableTariffOptionsTab(False)
                DisableEnableServicesTab(False)
            Else
                DisableEnableTariffOptionsTab(True)
                DisableEnableServicesTab(True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs only while bCmbMultipleAddressEvent is True. SelectedValue is used as an index into
    ''' lstMultipleAdd; for example, a value of 2 copies lstMultipleAdd(2). The address key and
    ''' fields go into the customer panel's current or previous address, depending on
    ''' EnumMultipleAddressState, and then the credit check click handler runs with no sender.
    ''' Cancel disables OK and Cancel instead.
    ''' </summary>
    Private Sub cmbMultipleAddress_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMultipleAddress.SelectedIndexChanged
        If bCmbMultipleAddressEvent Then
            If MessageBox.Show("A new credit check will be initiated with the revised information. ", "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                If EnumMultipleAddressState = MultipleAddressState.Current Then
                    strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString()
                    ' CurrentClicked is called before the fields are assigned, so the values are
                    ' written after the panel has switched to the current address.
                    UcCustomerPanel2.CurrentClicked()
                    With UcCustomerPanel2
                        .PostCode = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).PostCode
                        .AddressLine1 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine1
                        .AddressLine2 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine2
                        .AddressLine3 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine3
                        .AddressLine4 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine4
                        .HouseName = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).HouseName
                        .City = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).City
                        .State = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).State
                    End With
                    btnCreditCheck_Click(Nothing, Nothing)
                ElseIf EnumMultipleAddressState = MultipleAddressState.Previous Then
                    strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString()
                    ' Same as the Current branch, but the address goes into the previous-address
                    ' section after PreviousClicked.
                    UcCustomerPanel2.PreviousClicked()
                    With UcCustomerPanel2
                        .PostCode = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).PostCode
                        .AddressLine1 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine1
                        .AddressLine2 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine2
                        .AddressLine3 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine3
                        .AddressLine4 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine4
                        .HouseName = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).HouseName
                        .City = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).City
                        .State = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).State
                    End With
                    btnCreditCheck_Click(Nothing, Nothing)
                End If
            Else
                ' If EnumMultipleAddressState is neither Current nor Previous, OK does nothing;
                ' only Cancel reaches this branch.
                btnOK.Enabled = False
                btnCancel.Enabled = False
            End If
        End If
    End Sub
End Class
