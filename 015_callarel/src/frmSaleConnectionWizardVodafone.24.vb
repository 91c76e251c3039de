' Handles user input on a mobile connection sale form: choosing tariffs and handsets, filtering
' phone number keys, switching between integrated and manual credit checking, changing payment
' type or address, and maintaining the proof-of-identity lists. Product picks go through
' SearchDetails and then addTariff or AddPhone, and CalculateGP is called after each. Handlers
' that undo an existing network registration call Cancle3Sale while ShowProgressWindow runs on a
' separate thread. The shared gbAbortPregressThread flag is set False before that thread starts
' and True on each way out. Several handlers set their own control's Checked state, which raises
' the same event again. Flags such as mboolmsgPop and bCheckStatus, and the order in which they
' are updated, keep that second event from prompting the user again. Option Compare Text makes
' string tests here case-insensitive, so a Paytype of "billme" still matches "BillMe".
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
Imports System.ServiceProcess
Imports System.Management
Imports System.Runtime
Imports Calritro.Reports.frmCrystalReport
Imports Calritro.Reports.mPrintReports
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports System.Drawing.Printing
Imports System.Threading
Imports Calritro.View.UserControls.ucSeachZoom
Imports Calritro.View.Stock.UserControls
Imports Calritro.PDFGenarator
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Common.wsNetworkIntegrationVodafone
Imports Calritro.View.UserControls
Imports Spire.Pdf.General


Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    ''' <summary>
    ''' SearchDetails checks the selected value. On True, addTariff adds the tariff and the combo is
    ''' reset to -1 so it shows no selection for the next search. CalculateGP runs whether or not a
    ''' product was found.
    ''' </summary>
    Private Sub cmbTariffSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTariffSearch.DropDownClosed
        Try
            If SearchDetails(cmbTariffSearch.SelectedValue) = True Then
                addTariff()
                cmbTariffSearch.SelectedValue = -1
            Else
                MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")

            End If
            CalculateGP()
        Catch ex As Exception
            ' Errors are shown as a message, as in the KeyDown handler.
            MsgBox(ex.Message.ToUpper(), MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' This is the same flow as DropDownClosed, but only the Enter key triggers the search. Any
    ''' other key skips it and still falls through to CalculateGP, so GP is recalculated on every
    ''' key pressed in this combo.
    ''' </summary>
    Private Sub cmbTariffSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTariffSearch.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If SearchDetails(cmbTariffSearch.SelectedValue) = True Then
                        addTariff()
                        cmbTariffSearch.SelectedValue = -1
                    Else
                        MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                    End If
            End Select
            CalculateGP()
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper(), MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' This is the handset counterpart of the tariff handler. When SearchDetails returns False
    ''' nothing is shown, and any exception is dropped without a message.
    ''' </summary>
    Private Sub cmbPhoneSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPhoneSearch.DropDownClosed
        Try
            If SearchDetails(cmbPhoneSearch.SelectedValue) = True Then
                AddPhone()
                cmbPhoneSearch.SelectedValue = -1
            End If
            CalculateGP()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The handset search runs only on Enter and gives no "not found" message. Exceptions are shown
    ''' here, unlike in the DropDownClosed handler.
    ''' </summary>
    Private Sub cmbPhoneSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPhoneSearch.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If SearchDetails(cmbPhoneSearch.SelectedValue) = True Then
                        AddPhone()
                        cmbPhoneSearch.SelectedValue = -1
                    End If
            End Select
            CalculateGP()
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper(), MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' KeyPress fires before the character reaches the text box, so the handler builds the text as
    ''' it would be after the key and validates that.
    ''' </summary>
    Private Sub txtPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhoneNo.KeyPress
        Try


            ' InStr returns 0 when the character is not a digit, '+' or backspace. Such a key is
            ' blanked so it is not entered.
            If InStr("1234567890+" & vbBack, e.KeyChar) <= 0 Then
                e.KeyChar = ""
            Else
                Dim strPhoneNumberTemp As String
                ' For backspace the current text is validated unchanged. For any other key the
                ' character is appended at the end, e.g. "07" plus '7' is checked as "077".
                If e.KeyChar = vbBack Then
                    strPhoneNumberTemp = txtPhoneNo.Text.Trim
                Else
                    strPhoneNumberTemp = txtPhoneNo.Text.Trim & e.KeyChar
                End If

                ' An empty candidate is never validated, so the first key into an empty box only
                ' has to pass the character filter above.
                If strPhoneNumberTemp <> "" Then
                    If Not mCommon.ValidatePhoneNumber(strPhoneNumberTemp, False) Then
                        e.KeyChar = ""
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' This handler has two modes. If a credit check or prepay registration has already succeeded,
    ''' changing the box offers to cancel that registration. Otherwise it switches between
    ''' integrated checking (box checked) and manual checking (box unchecked).
    ''' </summary>
    Private Sub chkRegisterConAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRegisterConAuto.CheckedChanged
        Dim ires As Integer
        Try

            If mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True Then
                If mboolmsgPop = False Then
                    ' For tariff process 11 or 13 the handler leaves at once without a prompt. The
                    ' box keeps its new state and the prepay panel logic below is skipped.
                    If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                        ires = 0
                    Else
                        ires = 1
                    End If
                    If ires = 1 Then
                        ' MsgBox returns 6 for Yes. Any other answer reaches the branch that
                        ' re-checks the box.
                        ires = MsgBox("This connection has already registered with the network." & vbNewLine & "Do you want to cancel the registration?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect")
                    Else
                        Exit Sub
                    End If

                    ' Re-checking the box below raises CheckedChanged again. Because mboolmsgPop
                    ' is still True then, the nested call skips the prompt. It leaves ires at 0,
                    ' takes the re-check branch and clears the flag.
                    mboolmsgPop = True
                End If
                If ires = 6 Then
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    ' The progress window runs on its own thread. gbAbortPregressThread is set
                    ' True on every path out, including the catch, so the flag never stays False
                    ' after this handler.
                    Dim ProgressThread1 As Thread = New Thread(AddressOf ShowProgressWindow)
                    ProgressThread1.Start()


                    ' When the cancellation succeeds, the form drops to manual credit checking.
                    ' The credit controls are enabled, the status is set to 1 and the integrated
                    ' check button is disabled.
                    If Cancle3Sale(iNetworkID, "NOTRQ") Then
                        gbAbortPregressThread = True

                        mbooIsManualCreditCheck = True
                        EnableDisableCreditControls(True)
                        cmbCreditStatus.SelectedValue = 1
                        btnCreditCheck.Enabled = False
                        mboolmsgPop = False
                    Else
                        gbAbortPregressThread = True
                        MsgBox("Unable to connect to three network." & vbNewLine & "Please try again later.", MsgBoxStyle.Information, "calritro connect")
                        chkRegisterConAuto.CheckState = CheckState.Checked
                        mboolmsgPop = False
                        Exit Sub

                    End If
                Else
                    ' Any answer other than Yes, and the nested event raised above, restores the
                    ' checked state and exits before the prepay panel logic.
                    chkRegisterConAuto.CheckState = CheckState.Checked
                    mboolmsgPop = False
                    Exit Sub

                End If
            Else
                If chkRegisterConAuto.CheckState = CheckState.Checked Then
                    mbooIsManualCreditCheck = False
                    EnableDisableCreditControls(False)
                    btnCreditCheck.Enabled = True
                    ' For network 3, checking the box shows the stored mintCreditStatusID as it
                    ' is. Unchecking it replaces a stored 0 with status 1.
                    If iNetworkID = 3 Then
                        If mintCreditStatusID = 0 Then
                            cmbCreditStatus.SelectedValue = mintCreditStatusID
                        Else
                            cmbCreditStatus.SelectedValue = mintCreditStatusID
                        End If
                    End If

                ElseIf chkRegisterConAuto.CheckState = CheckState.Unchecked Then
                    mbooIsManualCreditCheck = True
                    mboolHandsetChange = False
                    EnableDisableCreditControls(True)
                    btnCreditCheck.Enabled = False
                    If iNetworkID = 3 Then
                        If mintCreditStatusID = 0 Then
                            cmbCreditStatus.SelectedValue = 1
                        Else
                            cmbCreditStatus.SelectedValue = mintCreditStatusID
                        End If
                    End If
                End If

            End If

            ' The current connection definition's bPrePay value decides whether the credit and
            ' payment panels can be used, and prepay forces status 0. If no row matches, the
            ' panels are left as they are. A DBNull bPrePay makes CBool throw, which the catch
            ' shows as a message.
            Dim rows As DataRow() = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
            If rows.Length > 0 Then
                Dim dRow As DataRow = rows(0)
                Dim bIsprepay As Boolean = CBool(dRow("bPrePay"))
                If bIsprepay = True Then
                    pnlCreditCheck.Enabled = False
                    pnlPaymentMethod.Enabled = False
                    cmbCreditStatus.SelectedValue = 0
                Else
                    pnlCreditCheck.Enabled = True
                    pnlPaymentMethod.Enabled = True

                End If
            End If

        Catch ex As Exception
            gbAbortPregressThread = True
            MsgBox(ex.Message.ToUpper(), MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Right 1166 is checked silently first. If the user lacks it, frmUserRightsValidate asks for
    ''' verification. A refusal unchecks the box, which re-enters this handler through the Else
    ''' branch, so the lists are refiltered then too. Every branch that filters passes the same
    ''' arguments, so any difference in the filtered lists comes from inside
    ''' RemoveHandsetRestriction and RemoveTariffRestriction.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideHTRestrictions.CheckedChanged
        If chkOverrideHTRestrictions.Checked Then
            Dim bIsUserAllow As Boolean = False
            If Not mCommon.CheckUserRight(1166, bIsUserAllow, False) Then
                If Not frmUserRightsValidate.VerifyUserRight(1166, 2, cSession.LogedInEmployeeID, True) Then
                    chkOverrideHTRestrictions.Checked = False
                Else
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            Else
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If
        Else
            FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
        End If
    End Sub

    ''' <summary>
    ''' The handler acts only after a successful credit check, while Paytype is still "BillMe" and
    ''' this option is being unchecked because another payment option was chosen. Checking the
    ''' option does nothing.
    ''' </summary>
    Private Sub optInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optInvoice.CheckedChanged
        Try

            If mboolCreditCheckSucsess = True Then
                If Paytype = "BillMe" Then
                    If optInvoice.Checked = False Then
                        Dim iRes As Integer
                        iRes = mCommon.MsgBox("Changing the payment type will automatically cancel the current network registration." & "" & vbNewLine & _
                        "You will also need to perform the credit check again." & vbNewLine & "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                        ' 6 is the Yes result. Cancle3Sale is called with network 3 while the
                        ' progress thread runs.
                        If iRes = 6 Then
                            gbAbortPregressThread = False
                            gsProgressMessage = "Cancelling network registration..."
                            Dim ProgressThread As Thread = New Thread(AddressOf ShowProgressWindow)
                            ProgressThread.Start()
                            ' ManuallyReset runs only when the cancellation succeeds. On failure
                            ' the payment type is restored and the registration is kept.
                            If Cancle3Sale(3, "NOTRQ") Then
                                gbAbortPregressThread = True
                            Else
                                gbAbortPregressThread = True
                                MsgBox("Unable to connect to three network." & vbNewLine & "Please try again later.", MsgBoxStyle.Information, "calritro connect")
                                ' Re-checking the option reverts the user's choice. It raises this
                                ' event again with Checked True, which passes through without
                                ' effect.
                                optInvoice.Checked = True
                                Exit Sub
                            End If
                            ManuallyReset()
                            ' After ManuallyReset, the credit check button is re-enabled only for
                            ' e-business process 13 or 11. Other processes keep whatever state
                            ' ManuallyReset leaves.
                            If intEBusinessProcessID = 13 Or intEBusinessProcessID = 11 Then


                                btnCreditCheck.Enabled = True
                            End If

                        Else
                            optInvoice.Checked = True
                            Exit Sub
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
            ' Exceptions end the progress flag but show no message, and the payment option keeps
            ' whatever state it had reached.
            gbAbortPregressThread = True
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors the invoice handler for the "DirectDebit" payment type. It has the same prompt,
    ''' cancellation, revert-on-failure and reset steps.
    ''' </summary>
    Private Sub optDirectDebit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDirectDebit.CheckedChanged
        Try

            If mboolCreditCheckSucsess = True Then
                If Paytype = "DirectDebit" Then
                    If optDirectDebit.Checked = False Then
                        Dim iRes As Integer
                        iRes = mCommon.MsgBox("Changing the payment type will automatically cancel the current network registration." & "" & vbNewLine & _
                        "You will also need to perform the credit check again." & vbNewLine & "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                        If iRes = 6 Then
                            gbAbortPregressThread = False
                            gsProgressMessage = "Cancelling network registration..."
                            Dim ProgressThread As Thread = New Thread(AddressOf ShowProgressWindow)
                            ProgressThread.Start()
                            ' ManuallyReset runs only when the cancellation succeeds. On failure
                            ' the payment type is restored and the registration is kept.
                            If Cancle3Sale(3, "NOTRQ") Then
                                gbAbortPregressThread = True
                            Else
                                gbAbortPregressThread = True
                                MsgBox("Unable to connect to three network." & vbNewLine & "Please try again later.", MsgBoxStyle.Information, "calritro connect")
                                optDirectDebit.Checked = True
                                Exit Sub
                            End If
                            ManuallyReset()
                            If intEBusinessProcessID = 13 Or intEBusinessProcessID = 11 Then


                                btnCreditCheck.Enabled = True
                            End If

                        Else
                            ' Answering No re-checks Direct Debit, which raises this event with
                            ' Checked True and so does nothing.
                            optDirectDebit.Checked = True
                            Exit Sub
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
            gbAbortPregressThread = True
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A blank box, or any text that Val reads as 0, becomes "1". For example "abc" gives Val 0 and
    ''' becomes "1", while "3x" gives Val 3 and is kept as typed. Writing "1" raises TextChanged
    ''' again, but that value is non-zero, so the handler stops there.
    ''' </summary>
    Private Sub txtNumberOfConnectionsRequired_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumberOfConnectionsRequired.TextChanged
        If Not txtNumberOfConnectionsRequired.Text.Trim() = "" Then
            If (Val(txtNumberOfConnectionsRequired.Text) = 0) Then
                txtNumberOfConnectionsRequired.Text = "1"
            End If
        Else
            txtNumberOfConnectionsRequired.Text = "1"
        End If

    End Sub

    ''' <summary>
    ''' This applies only to tariff process 11 and not while the form loads in edit mode.
    ''' bCheckStatus holds the current mode, with True for integrated and False for manual checking.
    ''' Each branch sets Checked before updating bCheckStatus, so the nested CheckedChanged sees the
    ''' old flag, fails the inner test and does nothing.
    ''' </summary>
    Private Sub chkManualCreditCheckWithoutConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManualCreditCheckWithoutConnect.CheckedChanged


        If intTariffEbusinessProcessID = 11 And bIsEditModeLoad = False Then
            If chkManualCreditCheckWithoutConnect.Checked = True Then
                If bCheckStatus = True Then
                    If MessageBox.Show("Do you want to carry out credit checks manually?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Yes confirms manual mode. Automatic registration is unchecked and
                        ' locked, the manual credit fields are opened, and the integrated check
                        ' button is disabled.
                        chkManualCreditCheckWithoutConnect.Checked = True
                        bCheckStatus = False
                        mbooIsManualCreditCheck = True
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                        EnableDisableCreditControls(True)
                        btnCreditCheck.Enabled = False
                    Else
                        ' No puts the box back to unchecked and restores integrated checking with
                        ' automatic registration.
                        chkManualCreditCheckWithoutConnect.Checked = False
                        bCheckStatus = True
                        mbooIsManualCreditCheck = False
                        chkRegisterConAuto.Checked = True
                        chkRegisterConAuto.Enabled = True
                        EnableDisableCreditControls(False)
                        btnCreditCheck.Enabled = True

                    End If

                    ' The phone number fields are enabled after either answer.
                    txtPhoneNo.Enabled = True
                    txtRePhoneNo.Enabled = True
                End If
            Else
                If bCheckStatus = False Then
                    ' OK confirms the return to integrated checking and blanks every manually
                    ' entered credit result before the check is run again.
                    If MessageBox.Show("Deselecting this option, would result in the integrated credit check process.", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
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
                        txtNumberOfConnectionsRequired.Enabled = True
                        btnCreditCheck.Enabled = True
                        ' The box was just unchecked, so bIsManualSale alone decides whether the
                        ' credit check button stays enabled.
                        If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                            btnCreditCheck.Enabled = True
                        Else
                            btnCreditCheck.Enabled = False
                        End If

                    Else
                        ' Cancel keeps manual mode and re-checks the box, which raises the event
                        ' with bCheckStatus still False, so it passes through without effect.
                        chkManualCreditCheckWithoutConnect.Checked = True
                        bCheckStatus = False
                        mbooIsManualCreditCheck = True
                        chkRegisterConAuto.Checked = False
                        chkRegisterConAuto.Enabled = False
                        EnableDisableCreditControls(True)
                        btnCreditCheck.Enabled = False
                    End If
                    ' Whichever button is chosen, a sale that is not manual has its phone number
                    ' fields cleared and disabled.
                    If bIsManualSale = False Then
                        txtPhoneNo.Text = ""
                        txtRePhoneNo.Text = ""
                        txtPhoneNo.Enabled = False
                        txtRePhoneNo.Enabled = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The handler runs only while bCmbMultipleAddressEvent is set. The selected value is used as
    ''' an index into lstMultipleAdd, so it must convert to an Int32 within the list's range.
    ''' </summary>
    Private Sub cmbMultipleAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMultipleAddress.SelectedIndexChanged
        If bCmbMultipleAddressEvent Then
            If MessageBox.Show("A new credit check will be initiated with the revised information. ", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                ' The chosen address is copied into the current or previous address section of
                ' UcCustomerPanel2. CurrentClicked or PreviousClicked is called before the fields
                ' are set. The credit check is then re-run directly with no sender or event args.
                If EnumMultipleAddressState = MultipleAddressState.Current Then
                    strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString()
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
                ' Cancel leaves the chosen address unused and disables both OK and Cancel.
                btnOK.Enabled = False
                btnCancel.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' The filter is cleared first so each toggle rebuilds it from scratch. The grid's DataSource
    ''' must be a DataView, otherwise CType throws and the catch shows the message. btnProofSelect
    ''' is enabled after every toggle.
    ''' </summary>
    Private Sub chkProofShowPrevious_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProofShowPrevious.CheckedChanged
        Try
            If IsNothing(dgvPreviousProofs.DataSource) Then Exit Sub
            Dim dt As DataTable = CType(dgvPreviousProofs.DataSource, DataView).Table
            dt.DefaultView.RowFilter = ""
            ' When unchecked, only rows with Select = True are shown. When checked, all rows are
            ' shown along with the search panel.
            If Not chkProofShowPrevious.Checked Then
                dt.DefaultView.RowFilter = "Select = True"
            End If
            If chkProofShowPrevious.CheckState = CheckState.Checked Then

                pnlProofSearch.Show()

            Else

                pnlProofSearch.Hide()

            End If
            btnProofSelect.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub cmbProofType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProofType.SelectedIndexChanged
        Try
            ' During data binding SelectedValue can be a DataRowView. The handler continues only
            ' when it holds an Int32 proof type ID.
            If TypeOf cmbProofType.SelectedValue Is DataRowView Or Not TypeOf cmbProofType.SelectedValue Is Int32 Then Exit Sub
            ' If a proof is loaded, its editing state is cleared: field values, the edit dataset,
            ' name, description and preview. The preview image is disposed before the reference is
            ' released.
            If (dgvProofField.RowCount > 0) And (iProofID <> 0) Then

                If Not (dtProofFieldValue Is Nothing) Then

                    dtProofFieldValue.Clear()
                    dtProofFieldValue.AcceptChanges()
                End If

                If Not (dsProofEditEntry Is Nothing) Then

                    dsProofEditEntry.GetChanges()
                    dsProofEditEntry = Nothing

                End If

                txtProofName.Text = ""
                txtProofDescription.Text = ""


                If Not (picProofPreview.Image Is Nothing) Then

                    picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing

                End If
                iProofID = 0

            End If
            Dim dsProofCategoryFiltered As New DataSet

            Dim dRow As DataRow
            Dim lGetProofTypeID As Object = cmbProofType.SelectedValue
            If lGetProofTypeID <> 0 Then
                Dim dsProofTypeCategoryTemp As New DataSet
                dsProofTypeCategoryTemp.Merge(dsCache.Tables("tblProofTypeCategoryMapping"))
                Dim strProofCatIds As String = ""
                Dim iCounter As Integer = 0
                ' This builds a comma-separated list of the category IDs mapped to the chosen
                ' type. Select is re-run on each pass to spot the last row, so no trailing comma
                ' is added. For example, rows 4, 7 and 9 give "4,7,9".
                For Each dRow In dsProofTypeCategoryTemp.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & lGetProofTypeID)
                    iCounter = iCounter + 1
                    If iCounter <> dsProofTypeCategoryTemp.Tables("tblProofTypeCategoryMapping").Select("ProofTypeID = " & lGetProofTypeID).Length Then
                        strProofCatIds = strProofCatIds & CStr(dRow("ProofCategoryID")) & ","
                    Else
                        strProofCatIds = strProofCatIds & CStr(dRow("ProofCategoryID"))
                    End If

                Next
                ' Merging the selected rows creates a category table in dsProofCategoryFiltered.
                ' With type 0, or a type with no mappings, no table exists, so the code falls back
                ' to an empty clone of dsProofCategory's schema.
                If strProofCatIds <> "" Then dsProofCategoryFiltered.Merge(dsProofCategory.Tables("tblProofCategory").Select("ProofCategoryID in(" + strProofCatIds + ")"))
            End If
            If dsProofCategoryFiltered.Tables.Count = 0 Then
                dsProofCategoryFiltered = dsProofCategory.Clone
            End If


            ' A "<<Not Set>>" row with ID 0 is placed first, so index 0 always means no category.
            dRow = dsProofCategoryFiltered.Tables(0).NewRow
            dRow("ProofCategoryID") = 0
            dRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dsProofCategoryFiltered.Tables(0).Rows.InsertAt(dRow, 0)

            With cmbProofCategory
                ' The DataSource is cleared before the new table is bound so that the combo
                ' rebinds. The proof field grid is also unbound on every type change.
                .DataSource = Nothing
                .DataSource = dsProofCategoryFiltered.Tables(0)
                .ValueMember = "ProofCategoryID"
                .DisplayMember = "Name"
                .SelectedIndex = 0
            End With

            dgvProofField.DataSource = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
End Class
