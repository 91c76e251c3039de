' Event handlers for a sale connection wizard form. They pick a handset and tariff from search
' combos, filter phone number keystrokes, switch between automatic network registration and manual
' credit checks, react to payment-type changes, and rerun the credit check when another address is
' chosen. A product choice flows from a combo into SearchDetails and then AddPhone or addTariff,
' and a successful pick ends with CalculateGP followed by CalculateDealValue. Cancelling a
' registration runs Cancle3Sale on the UI thread while ShowProgressWindow runs on its own thread,
' and the two are coordinated through gsProgressMessage and gbAbortPregressThread. Shared flags
' such as mboolmsgPop, bCheckStatus and bchkManualCreditCheckWithoutConnect keep the two credit
' checkboxes in step when one handler changes the other's control, and Option Compare Text makes
' string tests such as Paytype = "BillMe" case-insensitive.
Option Compare Text
Imports Calritro.DataAccess.Sale
Imports Calritro.BusinessLogic.Sale
Imports Calritro.BusinessLogic.Stock
Imports Calritro.DataAccess.Stock
Imports Calritro.View.StockForms
Imports System.Data.SqlClient
Imports System.Windows.Forms.DialogResult
Imports Calritro.BusinessLogic.Repair
Imports Calritro.View.Common
Imports Calritro.BusinessLogic.Utility
Imports System.Threading
Imports System.Web
Imports System.Drawing
Partial Public Class frmSaleConectionWizardNEW
Inherits callarel.frmBase


#Region " Cancel 3 "
#Region "event"

    ''' <summary>
    ''' On Enter, the combo's Tag holds the Product last added from it. Choosing that same product
    ''' again does nothing, so it is not added twice. Choosing the -1 entry only clears Tag and
    ''' leaves the totals untouched. Any other choice goes to TariffSelect, and then the
    ''' handset/tariff restrictions are refreshed. Errors are shown in upper case rather than
    ''' raised.
    ''' </summary>
    Private Sub cmbTariffSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            Select Case e.KeyCode
                Case Keys.Enter
                    If cmbTariffSearch.Tag IsNot Nothing Then
                        Dim pro As Product = CType(cmbTariffSearch.Tag, Product)
                        If cmbTariffSearch.SelectedValue = pro.pProductID Then
                            Exit Sub
                        ElseIf cmbTariffSearch.SelectedValue = -1 Then
                            cmbTariffSearch.Tag = Nothing
                            Exit Sub
                        End If
                    End If
                    TariffSelect()
                    EnableDisableHandsetTariffRestriction()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when SearchDetails finds a positive product ID and rtnValPropProductIDs is
    ''' True; the tariff is then added, and GP and deal value are recalculated in that order. If
    ''' SearchDetails rejects the ID while rtnValPropProductIDs is True, a "Product not found"
    ''' message is shown and the result is False. If rtnValPropProductIDs is False, the function
    ''' silently returns its default False. Errors are rethrown to the calling handler.
    ''' </summary>
    Private Function TariffSelect() As Boolean
        Try
            Dim tempProduct As New Product
            If cmbTariffSearch.SelectedValue > 0 Then
                If SearchDetails(CInt(CLng(cmbTariffSearch.SelectedValue)), 0, tempProduct) = True AndAlso rtnValPropProductIDs = True Then
                    Call addTariff()
                    CalculateGP()
                    CalculateDealValue()
                    Return True
                ElseIf cmbTariffSearch.SelectedValue > 0 And rtnValPropProductIDs = True Then
                    MsgBox("Product not found", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Else
                CalculateGP()
                CalculateDealValue()
            End If
        Catch ex As Exception
            TariffSelect = False
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Closing the phone drop-down follows the same Tag rule as the Enter key. The exception is
    ''' that picking -1 also clears the selected-device text and calls Handsetselect, which for -1
    ''' only recalculates GP and deal value; restrictions are not refreshed in that case.
    ''' </summary>
    Private Sub cmbPhoneSearch_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If cmbPhoneSearch.Tag IsNot Nothing Then
                Dim pro As Product = CType(cmbPhoneSearch.Tag, Product)
                If cmbPhoneSearch.SelectedValue = pro.pProductID Then
                    Exit Sub
                ElseIf cmbPhoneSearch.SelectedValue = -1 Then
                    cmbPhoneSearch.Tag = Nothing
                    Me.txtSelectedDevice.Text = ""
                    Handsetselect()
                    Exit Sub
                End If

            End If
            Handsetselect()
            EnableDisableHandsetTariffRestriction()
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This is the Enter-key twin of the drop-down handler. Here a -1 choice clears Tag and the
    ''' selected-device text but does not recalculate anything.
    ''' </summary>
    Private Sub cmbPhoneSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If cmbPhoneSearch.Tag IsNot Nothing Then
                        Dim pro As Product = CType(cmbPhoneSearch.Tag, Product)
                        If cmbPhoneSearch.SelectedValue = pro.pProductID Then
                            Exit Sub
                        ElseIf cmbPhoneSearch.SelectedValue = -1 Then
                            cmbPhoneSearch.Tag = Nothing
                            Me.txtSelectedDevice.Text = ""
                            Exit Sub
                        End If
                    End If
                    Handsetselect()
                    EnableDisableHandsetTariffRestriction()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "calritro connect")

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the chosen handset. On success it adds the handset, recalculates GP and then deal
    ''' value, shows the device's trackable details and returns True. Unlike TariffSelect, a failed
    ''' lookup shows no message.
    ''' </summary>
    Private Function Handsetselect() As Boolean
        Try
            Dim tempProduct As New Product
            If cmbPhoneSearch.SelectedValue > 0 Then
                If SearchDetails(CInt(CLng(cmbPhoneSearch.SelectedValue)), 0, tempProduct) = True Then
                    Call AddPhone()
                    CalculateGP()
                    CalculateDealValue()
                    DisplaySelectedDeviceTrackables()
                    Return True
                Else

                    ' Putting the combo back to -1 leaves it with no selection, so an ID that
                    ' SearchDetails rejected is not left showing.
                    cmbPhoneSearch.SelectedValue = -1
                    Return False
                End If
            Else
                CalculateGP()
                CalculateDealValue()
            End If
        Catch ex As Exception
            Handsetselect = False
            Throw ex

        End Try
    End Function


    ''' <summary>
    ''' Keystroke filter for the phone number box. Only digits, '+' and backspace (Chr(8)) pass,
    ''' because InStr returns 0 for any other character and such a key is dropped.
    ''' </summary>
    Private Sub txtPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim strPhoneno As String
            If InStr("1234567890+" & Chr(8), e.KeyChar) <= 0 Then
                e.KeyChar = ""
            Else
                ' The text as it would be after the key is checked with ValidatePhoneNumber(…,
                ' False), and the key is dropped if that fails. For example, text "0770" plus key
                ' "1" validates "07701". For backspace, the current text is validated unchanged.
                If e.KeyChar = Chr(8) Then
                    strPhoneno = txtPhoneNo.Text.Trim
                Else
                    strPhoneno = txtPhoneNo.Text.Trim + e.KeyChar
                End If

                ' An empty candidate, such as a backspace in an empty box, is accepted without
                ' validation.
                If strPhoneno <> "" Then
                    If ValidatePhoneNumber(strPhoneno, False) = False Then
                        e.KeyChar = ""
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Handles the automatic-registration checkbox. Once a credit check or prepay registration has
    ''' succeeded, a change offers to cancel the registration with network iNetworkID; otherwise the
    ''' change only switches the credit controls between automatic and manual. Afterwards, prepay
    ''' connection definitions lock the credit and payment panels, and the manual-credit checkbox is
    ''' set to the opposite state.
    ''' </summary>
    Private Sub chkRegisterConAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim drrCD As DataRow
        Dim answer As Integer

        Try
            ' mboolmsgPop prevents a second prompt when the checkbox is set back to Checked below.
            ' A re-entry sees the flag True, skips the question, leaves answer at 0 and takes the
            ' restore branch.
            If mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True Then
                If mboolmsgPop = False Then
                    ' For tariff e-business process IDs 11 and 13, the handler leaves at once
                    ' without asking or changing any control.
                    If Not (intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13) Then
                        answer = MsgBox("This connection has already registered with the network." + vbCrLf + "Do you want to cancel the registration?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "calritro connect")
                        mboolmsgPop = True
                    Else
                        Exit Sub
                    End If
                End If
                If answer = MsgBoxResult.Yes Then
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    ' The progress window runs on its own thread while Cancle3Sale blocks this
                    ' one. gbAbortPregressThread is reset to False before the start and set to
                    ' True on every later path, the Catch included, as the signal to end the
                    ' window.
                    Dim thrCancelTransaction As New Thread(AddressOf ShowProgressWindow)
                    thrCancelTransaction.Start()
                    If Cancle3Sale(iNetworkID, "NOTRQ") = True Then
                        gbAbortPregressThread = True
                        mbooIsManualCreditCheck = True
                        EnableDisableCreditControls(True)
                        ' After a successful cancel, the sale drops to manual credit checking with
                        ' credit status 1 and the credit check button disabled.
                        cmbCreditStatus.SelectedValue = 1
                        btnCreditCheck.Enabled = False
                        mboolmsgPop = False
                    Else
                        gbAbortPregressThread = True
                        MsgBox("Unable to connect to three network." + vbCrLf + "Please try again later.", MsgBoxStyle.Information, "calritro connect")
                        ' If the network cannot be reached, the registration stays in place, so
                        ' the checkbox is put back to Checked.
                        chkRegisterConAuto.CheckState = CheckState.Checked
                        mboolmsgPop = False
                        Exit Sub
                    End If
                Else
                    chkRegisterConAuto.CheckState = CheckState.Checked
                    mboolmsgPop = False
                    Exit Sub
                End If
            ElseIf chkRegisterConAuto.CheckState = CheckState.Checked Then
                mbooIsManualCreditCheck = False
                EnableDisableCreditControls(False)
                btnCreditCheck.Enabled = True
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

            ' The matching connection definition row, if any, decides whether the payment and
            ' credit panels apply. When no row matches, the panels keep their current state.
            Dim drarrCD As DataRow() = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            If (drarrCD.Length > 0) Then
                drrCD = drarrCD(0)

                ' A prepay definition disables both panels and forces credit status 0, whichever
                ' branch ran above.
                Dim bPrepay As Boolean = drrCD.Item("bPrePay")
                If bPrepay Then
                    Me.pnlCreditCheck.Enabled = False
                    pnlPaymentMethod.Enabled = False
                    cmbCreditStatus.SelectedValue = 0
                Else
                    Me.pnlCreditCheck.Enabled = True
                    pnlPaymentMethod.Enabled = True
                End If
            End If
            ' bchkManualCreditCheckWithoutConnect marks the next change as coming from here, so
            ' the manual-credit handler takes its no-prompt branches. The flag is cleared straight
            ' after the change and also in the Catch.
            bchkManualCreditCheckWithoutConnect = True
            If chkRegisterConAuto.Checked Then
                chkManualCreditCheckWithoutConnect.Checked = False
            Else
                chkManualCreditCheckWithoutConnect.Checked = True
            End If
            bchkManualCreditCheckWithoutConnect = False
        Catch ex As Exception
            gbAbortPregressThread = True
            mboolmsgPop = False
            bchkManualCreditCheckWithoutConnect = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Overriding handset/tariff restrictions needs user right 1166, either already held or granted
    ''' through frmUserRightsValidate. If neither applies, the box is unchecked and nothing is
    ''' refreshed.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bflag As Boolean = False
        If chkOverrideHTRestrictions.Checked = True Then
            If mCommon.CheckUserRight(1166, bflag, False) = False Then
                If frmUserRightsValidate.VerifyUserRight(1166, 2, cSession.LogedInEmployeeID, True) = False Then
                    chkOverrideHTRestrictions.Checked = False
                    Exit Sub
                End If
            End If
            ' Only a combo with nothing chosen (-1) has its list rebuilt from dtProduct, so a
            ' handset or tariff already picked is not swapped out.
            If cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            End If

            If cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If
        Else
            If cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            End If
            If cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If
        End If

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Acts only after a successful credit check, when the current Paytype is BillMe and the
    ''' invoice option has just been cleared. The user must then agree to cancel the registration
    ''' before the payment type can change.
    ''' </summary>
    Private Sub optInvoice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim result As Integer
        Try
            If mboolCreditCheckSucsess = True Then
                If Paytype = "BillMe" Then
                    If optInvoice.Checked = False Then
                        result = MsgBox("Changing the payment type will automatically cancel the current network registration." + vbCrLf + "You will also need to perform the credit check again." + vbCrLf + "Do you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
                        If result = vbYes Then

                            gbAbortPregressThread = False

                            gsProgressMessage = "Cancelling network registration..."
                            Dim thrCreditCheck As New Thread(AddressOf ShowProgressWindow)
                            thrCreditCheck.Start()

                            ' The cancel call always targets network 3 here. ManuallyReset runs
                            ' only when the cancel succeeds; on failure the payment type is restored.
                            If Not Cancle3Sale(3, "NOTRQ") Then
                                gbAbortPregressThread = True
                                MsgBox("Unable to connect to three network." + vbCrLf + "Please try again later.", MsgBoxStyle.Information, "calritro connect")
                                optInvoice.Checked = True
                                Exit Sub
                            End If
                            gbAbortPregressThread = True
                            Call ManuallyReset()
                            If intEBusinessProcessID = 11 OrElse intEBusinessProcessID = 13 Then
                                btnCreditCheck.Enabled = True
                            End If

                        Else
                            ' Declining restores the invoice option. Any change event this raises
                            ' finds the option checked, so no prompt appears.
                            optInvoice.Checked = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are swallowed here. Only the progress window is told to stop, so the user
            ' sees no message.
            gbAbortPregressThread = True
        End Try


    End Sub

    ''' <summary>
    ''' Follows the same flow as the invoice handler, for the DirectDebit pay type and its option.
    ''' </summary>
    Private Sub optDirectDebit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim result As Integer
        Try
            If mboolCreditCheckSucsess = True Then
                If Paytype = "DirectDebit" Then
                    If optDirectDebit.Checked = False Then
                        result = MsgBox("Changing the payment type will automatically cancel the current network registration." + vbCrLf + "You will also need to perform the credit check again." + vbCrLf + "Do you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
                        If result = vbYes Then

                            gbAbortPregressThread = False

                            gsProgressMessage = "Cancelling network registration..."
                            Dim thrCreditCheck As New Thread(AddressOf ShowProgressWindow)
                            thrCreditCheck.Start()


                            ' As in the invoice handler, a failure restores the Direct Debit
                            ' option and skips ManuallyReset. Only success resets and, for
                            ' e-business process IDs 11 and 13, re-enables the credit check
                            ' button.
                            If Not Cancle3Sale(3, "NOTRQ") Then
                                gbAbortPregressThread = True
                                MsgBox("Unable to connect to three network." + vbCrLf + "Please try again later.", MsgBoxStyle.Information, "calritro connect")
                                optDirectDebit.Checked = True
                                Exit Sub
                            End If
                            gbAbortPregressThread = True
                            Call ManuallyReset()
                            If intEBusinessProcessID = 11 OrElse intEBusinessProcessID = 13 Then
                                btnCreditCheck.Enabled = True
                            End If

                        Else
                            optDirectDebit.Checked = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            gbAbortPregressThread = True
        End Try


    End Sub

    ''' <summary>
    ''' Keeps the count non-zero: a blank box, or text that Val reads as 0, becomes "1". Val reads
    ''' only leading digits, so "abc" becomes "1", while "3x" and "-2" are left as typed. Writing
    ''' "1" raises TextChanged again, which passes both checks and stops there.
    ''' </summary>
    Private Sub txtNumberOfConnectionsRequired_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtNumberOfConnectionsRequired.Text.Trim = "" Then
            txtNumberOfConnectionsRequired.Text = "1"
        End If
        If Val(txtNumberOfConnectionsRequired.Text) = 0 Then
            txtNumberOfConnectionsRequired.Text = "1"
        Else

        End If
    End Sub

    ''' <summary>
    ''' Switches between manual credit checks and the integrated process, but only for tariff
    ''' e-business process IDs 11 and 13 and not while an edit is loading. bCheckStatus is True in
    ''' integrated mode and False in manual mode. Each branch updates it along with the checkbox, so
    ''' a change event raised by the handler's own assignment finds the state already matching and
    ''' does nothing.
    ''' </summary>
    Private Sub chkManualCreditCheckWithoutConnect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If (intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13) And bIsEditModeLoad = False Then
                If chkManualCreditCheckWithoutConnect.Checked = True Then
                    Dim answer As Boolean
                    If bCheckStatus = True Then
                        If bchkManualCreditCheckWithoutConnect = False Then
                            ' A manual sale gets no prompt and no change here.
                            If bIsManualSale = False Then
                                answer = MessageBox.Show("Do you want to carry out credit checks manually?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                                If answer = True Then
                                    Me.chkManualCreditCheckWithoutConnect.Checked = True
                                    bCheckStatus = False
                                    mbooIsManualCreditCheck = True
                                    Me.chkRegisterConAuto.Checked = False
                                    Me.chkRegisterConAuto.Enabled = False

                                    EnableDisableCreditControls(True)
                                    btnCreditCheck.Enabled = False

                                Else
                                    ' Answering No undoes the tick and returns to integrated mode
                                    ' with the credit check button enabled.
                                    Me.chkManualCreditCheckWithoutConnect.Checked = False
                                    bCheckStatus = True
                                    mbooIsManualCreditCheck = False
                                    Me.chkRegisterConAuto.Checked = True
                                    Me.chkRegisterConAuto.Enabled = True

                                    EnableDisableCreditControls(False)
                                    btnCreditCheck.Enabled = True
                                End If
                                Me.txtPhoneNo.Enabled = True
                                Me.txtRePhoneNo.Enabled = True
                            End If
                        Else
                            ' The change came from the registration handler, so manual mode is
                            ' applied without asking.
                            If bchkManualCreditCheckWithoutConnect = True Then
                                Me.chkManualCreditCheckWithoutConnect.Checked = True
                                bCheckStatus = False
                                mbooIsManualCreditCheck = True
                                Me.chkRegisterConAuto.Checked = False
                                Me.chkRegisterConAuto.Enabled = False
                                EnableDisableCreditControls(True)
                                btnCreditCheck.Enabled = False
                            End If
                        End If
                    End If
                Else
                    Dim answer As Boolean
                    If bCheckStatus = False Then
                        If bchkManualCreditCheckWithoutConnect = False Then
                            ' Confirming returns to integrated checking and wipes every manually
                            ' entered credit result, so a fresh check must be run.
                            answer = MessageBox.Show("Deselecting this option, would result in the integrated credit check process.", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK
                            If answer = True Then
                                Me.chkManualCreditCheckWithoutConnect.Checked = False
                                bCheckStatus = True
                                mbooIsManualCreditCheck = False
                                Me.cmbCreditStatus.SelectedIndex = 0
                                Me.chkRegisterConAuto.Checked = True
                                Me.chkRegisterConAuto.Enabled = True
                                EnableDisableCreditControls(False)
                                btnCreditCheck.Enabled = True
                                Me.cmbCreditStatus.SelectedValue = 0
                                Me.chkRomingAuth.Checked = False
                                Me.txtMaxhandset.Text = ""
                                Me.txtCreditLimt.Text = ""
                                Me.txtreason.Text = ""
                                Me.txtDepAmt.Text = ""
                                Me.DepRef.Text = ""
                                Me.txtCreditReference.Text = ""
                                Me.txtAgreementReferenceNo.Text = ""


                                Me.txtNumberOfConnectionsRequired.Enabled = True
                                btnCreditCheck.Enabled = True
                                ' The box is unchecked at this point, so the button ends up
                                ' enabled exactly when the sale is not a manual sale.
                                If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                    btnCreditCheck.Enabled = True
                                Else
                                    btnCreditCheck.Enabled = False
                                End If
                            Else
                                ' Cancel re-ticks the box and keeps manual mode.
                                Me.chkManualCreditCheckWithoutConnect.Checked = True
                                bCheckStatus = False
                                mbooIsManualCreditCheck = True
                                Me.chkRegisterConAuto.Checked = False
                                Me.chkRegisterConAuto.Enabled = False
                                EnableDisableCreditControls(True)
                                btnCreditCheck.Enabled = False
                            End If
                            ' Whatever the answer, a non-manual sale then has both phone number
                            ' boxes cleared and disabled.
                            If bIsManualSale = False Then
                                Me.txtPhoneNo.Text = ""
                                Me.txtRePhoneNo.Text = ""
                                Me.txtPhoneNo.Enabled = False
                                Me.txtRePhoneNo.Enabled = False
                            End If
                        Else
                            ' An uncheck driven by the registration handler resets to integrated
                            ' mode silently, except when an existing connection is being edited.
                            If bchkManualCreditCheckWithoutConnect = True Then
                                If bIsEditConnection = False Then
                                    Me.chkManualCreditCheckWithoutConnect.Checked = False
                                    bCheckStatus = True
                                    mbooIsManualCreditCheck = False
                                    Me.cmbCreditStatus.SelectedIndex = 0
                                    Me.chkRegisterConAuto.Checked = True
                                    Me.chkRegisterConAuto.Enabled = True
                                    EnableDisableCreditControls(False)
                                    btnCreditCheck.Enabled = True
                                    Me.cmbCreditStatus.SelectedValue = 0
                                    Me.chkRomingAuth.Checked = False
                                    Me.txtMaxhandset.Text = ""
                                    Me.txtCreditLimt.Text = ""
                                    Me.txtreason.Text = ""
                                    Me.txtDepAmt.Text = ""
                                    Me.DepRef.Text = ""
                                    Me.txtCreditReference.Text = ""
                                    Me.txtAgreementReferenceNo.Text = ""


                                    Me.txtNumberOfConnectionsRequired.Enabled = True
                                    btnCreditCheck.Enabled = True
                                    If bIsManualSale = False And chkManualCreditCheckWithoutConnect.Checked = False Then
                                        btnCreditCheck.Enabled = True
                                    Else
                                        btnCreditCheck.Enabled = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Runs on every call, even when the block above was skipped. The tariff options and
            ' services tabs are disabled only for e-business process ID 13 with manual checking
            ' off.
            If chkManualCreditCheckWithoutConnect.Checked = False AndAlso intEBusinessProcessID = 13 Then
                Call DisableEnableTariffOptionsTab(False)
                Call DisableEnableServicesTab(False)
            Else
                Call DisableEnableTariffOptionsTab(True)
                Call DisableEnableServicesTab(True)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

    ''' <summary>
    ''' While bCmbMultipleAddressEvent is True, choosing another address asks whether to rerun the
    ''' credit check.
    ''' </summary>
    Private Sub cmbMultipleAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bCmbMultipleAddressEvent = True Then
            If MessageBox.Show("A new credit check will be initiated with the revised information. ", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                With Me
                    If .EnumMultipleAddressState = MultipleAddressState.Current Then
                        ' SelectedValue is used as an index into lstMultipleAdd. That entry's
                        ' address key and fields are copied into the customer panel's current or
                        ' previous address, matching EnumMultipleAddressState.
                        strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString
                        With .UcCustomerPanel2
                            .CurrentClicked()

                            .PostCode = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).PostCode
                            .AddressLine1 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine1
                            .AddressLine2 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine2
                            .AddressLine3 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine3
                            .AddressLine4 = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressLine4
                            .HouseName = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).HouseName
                            .City = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).City
                            .State = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).State

                        End With
                        ' The credit check then runs at once, with Nothing for both arguments.
                        btnCreditCheck_Click(Nothing, Nothing)


                    ElseIf .EnumMultipleAddressState = MultipleAddressState.Previous Then
                        strAddressKey = lstMultipleAdd(Convert.ToInt32(cmbMultipleAddress.SelectedValue)).AddressKey.ToString

                        With .UcCustomerPanel2
                            .PreviousClicked()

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
                End With
            Else
                ' If the user declines, the address fields are not copied, no check runs, and both
                ' the OK and Cancel buttons are disabled.
                btnOK.Enabled = False
                btnCancel.Enabled = False
            End If
        End If

    End Sub

  
End Class
