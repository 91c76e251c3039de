' Handles the customer panel's input events: birth date, employment and bank durations, phone
' numbers, marketing consent, and the address fields hosted in UcAddressPanel1. KeyPress handlers
' filter characters as they are typed. Validating handlers run when focus leaves a box, and a
' phone that fails ValidatePhoneNumber switches tcConnectionWizard to tab index 4 and cancels the
' focus change. Each address field pairs a TextChanged handler, which raises that field's empty
' flag, with a Leave handler that title-cases the text only while the flag, mbCustomerFormatting
' and the field's validation switch are all set. The address link handlers pass the current slot
' flags to SetValues before the shown slot changes.
Imports Calritro.View.Common

Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Checks the birth date only when the picker's check box is ticked. A date after the present
    ''' moment shows a message, cancels the focus change and refocuses the picker. A date earlier
    ''' than 1 January 1753 shows a different message and refocuses the picker.
    ''' </summary>
    Private Sub dtpBirthDate_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpBirthDate.Validating
        Dim logPrevDate As DateTime
        Dim logDefaultMinDate As DateTime
        Try
            ' An unticked picker counts as no date, so none of the range checks run.
            If dtpBirthDate.Checked = True Then
                logPrevDate = dtpBirthDate.Value
                logDefaultMinDate = #1/1/1753#
                ' Date.Now carries the time of day, so the comparison is against the current
                ' moment, not midnight. A value of tomorrow at any hour takes this branch.
                If logPrevDate > Date.Now Then
                    MsgBox("The date of birth cannot be a future date.", MsgBoxStyle.Information, sApplicationName)
                    ' Setting Cancel keeps focus in the picker, so the user cannot tab away until
                    ' the date is changed.
                    e.Cancel = True
                    dtpBirthDate.Focus()
                ElseIf logPrevDate < logDefaultMinDate Then
                    MsgBox("Please enter valid date.", MsgBoxStyle.Information, sApplicationName)
                    dtpBirthDate.Focus()
                Else
                    dtpBirthDate.Value = logPrevDate
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub dtpBirthDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBirthDate.ValueChanged
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtYearsEmp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYearsEmp.KeyPress
        ' Any key that is not a digit or Backspace is swallowed, so the box takes digits only.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub

    ''' <summary>
    ''' Uses the same rule as the years-employed box: only digits and Backspace reach the text.
    ''' </summary>
    Private Sub txtMonthsEmp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonthsEmp.KeyPress
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub

    Private Sub txtMonthsEmp_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' IIf maps an empty box to 0 so CInt never sees "". Any value above 12 is forced to
            ' "12", so "15" becomes "12" and "7" is left alone. Non-numeric text makes CInt throw,
            ' and the empty Catch below swallows the error.
            If CInt(IIf(UcAddressPanel1.txtMonthsAddress.Text = "", 0, UcAddressPanel1.txtMonthsAddress.Text)) > 12 Then UcAddressPanel1.txtMonthsAddress.Text = 12
            ' Applies the same clamp to the employment months box. "" counts as 0, and anything
            ' above 12 becomes 12.
            If CInt(IIf(txtMonthsEmp.Text = "", 0, txtMonthsEmp.Text)) > 12 Then txtMonthsEmp.Text = 12
        Catch ex As Exception

        End Try
    End Sub

    'Timings Phone
    Private Sub txtPhone_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhone.KeyPress
        Dim sPhone As String
        Try
            ' InStr returns 0 when the key is not a digit, "+" or Backspace (Chr(8)). Replacing
            ' KeyChar with Chr(0) discards the keystroke.
            If InStr("1234567890+" & Chr(8), e.KeyChar) <= 0 Then
                e.KeyChar = Chr(0)
            Else
                ' For Backspace, the candidate checked is the current text, not the text after
                ' deletion, so deleting is judged on what is already there.
                If e.KeyChar = Chr(8) Then
                    sPhone = txtPhone.Text.Trim
                Else
                    ' The new character is appended at the end whatever the caret position. For
                    ' example, typing "3" into "0712" checks "07123".
                    sPhone = txtPhone.Text.Trim & e.KeyChar
                End If
                ' The key is kept when the candidate is empty or when ValidatePhoneNumber accepts
                ' it with False as its second argument. Otherwise the key is dropped, so the box
                ' never holds text that this call rejects.
                If sPhone = "" OrElse ValidatePhoneNumber(sPhone, False) = True Then
                Else
                    e.KeyChar = Chr(0)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPhone_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhone.Validating
        Try
            ' A disabled or read-only phone box is not checked at all.
            If txtPhone.Enabled = False OrElse txtPhone.ReadOnly = True Then Exit Sub

            ' The phone can only be validated while the wizard shows tab index 4. Leaving the box
            ' from any other tab, for example index 2, switches to tab 4, refocuses the box and
            ' cancels the focus change.
            If tcConnectionWizard.SelectedIndex <> 4 Then
                txtPhone.Focus()
                tcConnectionWizard.SelectedIndex = 4
                e.Cancel = True
                Exit Sub
            End If

            ' An empty phone is accepted here; only a non-empty entry is checked.
            If txtPhone.Text.Trim = "" Then
                Exit Sub
            End If

            ' Passes True as the second argument for the full check on leaving the box. A failure
            ' keeps the user on tab 4 in the phone box.
            If ValidatePhoneNumber(txtPhone.Text.Trim, True) = False Then
                txtPhone.Focus()
                tcConnectionWizard.SelectedIndex = 4
                e.Cancel = True
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    'CustomerDetails
    Private Sub chkMarketingAllowed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarketingAllowed.CheckedChanged
        Dim sMarketingMessage As String
        Try

            If chkMarketingAllowed.Checked = True Then
                ' When bMarketingAllowedCheckedAuto is set, the tick is accepted without the
                ' dialog and the flag is cleared at once. Only that one change is exempted.
                If bMarketingAllowedCheckedAuto = False Then
                    ' An empty message skips the dialog, and the tick stands.
                    sMarketingMessage = GetMarketingMessage()
                    If sMarketingMessage <> "" Then
                        If chkMarketingAllowed.Checked = True Then
                            Dim objMarketingMessage As New frmMarketingMessage(sMarketingMessage)
                            objMarketingMessage.StartPosition = FormStartPosition.CenterScreen
                            ' Answering No unticks the box. That raises CheckedChanged again, and
                            ' the nested call skips the dialog because Checked is False, then sets
                            ' cmbMarketing to 2. The outer call then also reaches the combo line
                            ' and sets 2 again.
                            If objMarketingMessage.ShowDialog = DialogResult.No Then
                                chkMarketingAllowed.Checked = False
                            End If
                            ' A form shown with ShowDialog is not disposed when it closes, so it
                            ' is disposed here after its result is read.
                            objMarketingMessage.Dispose()
                        End If
                    End If
                Else
                    bMarketingAllowedCheckedAuto = False
                End If
            End If

            ' Keeps cmbMarketing in step with the check box: value 1 when ticked, 2 when not.
            If chkMarketingAllowed.Checked = True Then cmbMarketing.SelectedValue = 1 Else cmbMarketing.SelectedValue = 2
        Catch ex As Exception
            ' Any error while fetching the message or showing the dialog is reported and the
            ' handler ends. The combo may then not be updated.
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub

    Private Sub txtExistingPhone_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExistingPhone.KeyPress
        Dim sPhone As String
        Try
            ' Applies the same keystroke filter as the main phone box, checking the candidate text
            ' against ValidatePhoneNumber with False.
            If InStr("1234567890+" & Chr(8), e.KeyChar) <= 0 Then
                e.KeyChar = Chr(0)
            Else
                If e.KeyChar = Chr(8) Then
                    sPhone = txtExistingPhone.Text.Trim
                Else
                    sPhone = txtExistingPhone.Text.Trim & e.KeyChar
                End If
                If sPhone = "" OrElse ValidatePhoneNumber(sPhone, False) = True Then
                Else
                    e.KeyChar = Chr(0)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtExistingPhone_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtExistingPhone.Validating
        Try
            ' Nothing is checked when the existing number is not shown (ShowExistingMobileNumber
            ' False) or when txtPhone is disabled or read-only.
            If txtPhone.Enabled = False OrElse txtPhone.ReadOnly = True OrElse Me.ShowExistingMobileNumber = False Then Exit Sub

            ' As with the main phone, validation happens only on tab index 4. From any other tab,
            ' the wizard is switched to that tab and the focus change is cancelled.
            If tcConnectionWizard.SelectedIndex <> 4 Then
                txtPhone.Focus()
                tcConnectionWizard.SelectedIndex = 4
                e.Cancel = True
                Exit Sub
            End If


            If txtExistingPhone.Text.Trim = "" Then
                Exit Sub
            End If

            ' A non-empty existing number that fails the full check keeps focus in
            ' txtExistingPhone on tab 4.
            If ValidatePhoneNumber(txtExistingPhone.Text.Trim, True) = False Then
                txtExistingPhone.Focus()
                tcConnectionWizard.SelectedIndex = 4
                e.Cancel = True
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    'Bank
    Private Sub txtYearsBank_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYearsBank.KeyPress
        ' Bank years accept only digits and Backspace.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub

    Private Sub txtMonthsBank_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonthsBank.KeyPress
        ' Bank months use the same digit-and-Backspace filter. No upper limit is enforced in this
        ' handler.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub

    Private Sub btnBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Steps the wizard back one tab and never below index 0. From index 3 it goes to 2; at 0
        ' nothing happens.
        If tcConnectionWizard.SelectedIndex > 0 Then tcConnectionWizard.SelectedIndex -= 1
    End Sub

    Private Sub btnBankEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBankEdit.Click
        Try
            Dim bIsuserRight As Boolean

            ' Asks whether the logged-in employee may modify bank details, passing True as the
            ' last argument. The Boolean result goes straight to DesableBankDetail. Any exception
            ' is swallowed, and the bank fields are left as they were.
            bIsuserRight = frmUserRightsValidate.VerifyUserRight(Objects.enumObjects.BankDetail, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, True)
            DesableBankDetail(bIsuserRight)
        Catch ex As Exception
        End Try
    End Sub

    'Address Tab
    Private Sub txtPostCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Upper-cases the post code using the current culture's casing rules.
            UcAddressPanel1.txtPostCode.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToUpper(UcAddressPanel1.txtPostCode.Text)
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub

    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' A blank or whitespace-only post code stops the lookup before any service settings
            ' are checked.
            If UcAddressPanel1.txtPostCode.Text.Trim = "" Then
                MsgBox("Please enter post code.", MsgBoxStyle.Information, sApplicationName)
                Exit Sub
            End If

            ' Concatenating "" turns Nothing into empty text, so an unset or empty service address
            ' both stop here.
            If msPostCodeServiceAddress & "" = "" Then
                MsgBox("Post code service URL is missing.", MsgBoxStyle.Information, sApplicationName)
                Exit Sub
            End If
            ' Without mbUsePostCodeAutomation the click does nothing after the two checks above.
            If mbUsePostCodeAutomation = True Then
                With New frmAddressSearch()
                    .Postcode = UcAddressPanel1.txtPostCode.Text
                    .PostCodeAccountCode = msPostCodeAccountCode
                    .PostCodeLicenceNumber = msPostCodeLicenceNumber
                    .PostCodeServiceAddress = msPostCodeServiceAddress
                    .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
                    ' The panel's parent is cast to Form for the search dialog. A parent that is
                    ' not a Form makes CType throw, and the outer Catch reports the error.
                    .CalritroOwner = CType(Me.Parent, Form)
                    .ShowDialog()
                    ' The dataset is read only after the modal dialog closes.
                    If .AddressDataSet IsNot Nothing Then
                        If .AddressDataSet.Tables(0) Is Nothing = False Then
                            If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                                Dim row As DataRow
                                ' Only the first returned row is used to fill the address fields;
                                ' any later rows are ignored.
                                row = .AddressDataSet.Tables(0).Rows(0)
                                ' Appending "" turns a missing column value into empty text. The
                                ' post code is also upper-cased, for example "ab1 2cd" becomes
                                ' "AB1 2CD".
                                UcAddressPanel1.txtPostCode.Text = UCase(row("PostCode") & "")
                                UcAddressPanel1.txtAddressLine1.Text = row("Line1") & ""
                                UcAddressPanel1.txtAddressLine2.Text = row("Line2") & ""
                                UcAddressPanel1.txtAddressLine3.Text = row("Line3") & ""
                                UcAddressPanel1.txtAddressLine4.Text = row("Line4") & ""
                                UcAddressPanel1.txtCity.Text = row("PostTown") & ""
                                UcAddressPanel1.txtState.Text = row("County") & ""
                            Else
                                ' When the first table has no rows, the second column of the
                                ' second table's first row is shown as a message. No address field
                                ' is changed in that case.
                                If .AddressDataSet.Tables(1) Is Nothing = False Then
                                    If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                                        MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString, MsgBoxStyle.Information, sApplicationName)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Title-cases the house name only when customer formatting is on, the house-name switch is on,
    ''' and the field was flagged empty. For example, "rose cottage" becomes "Rose Cottage"; culture
    ''' title-casing leaves all-capital words such as "ROSE" unchanged.
    ''' </summary>
    Private Sub txtHouseName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If mbCustomerFormatting = True Then
                If bHouseNameValidation = True Then
                    ' After formatting, the flag is cleared if any text remains. Later edits that
                    ' never empty the box are not reformatted, because TextChanged raises the flag
                    ' only when the box becomes empty.
                    If bHouseNameFeildIsEmpty = True Then
                        UcAddressPanel1.txtHouseName.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtHouseName.Text)
                        bHouseNameFeildIsEmpty = True
                        If UcAddressPanel1.txtHouseName.Text.Length > 0 Then
                            bHouseNameFeildIsEmpty = False
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub
    Private Sub txtHouseName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' Only an empty box raises the flag. Typing into a non-empty box leaves the flag as it
            ' was.
            If UcAddressPanel1.txtHouseName.Text.Length > 0 Then

            Else
                bHouseNameFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub
    Private Sub txtAddressLine1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If mbCustomerFormatting = True Then
                If bAddressLine1Validation = True Then
                    If bAddressline1FeildIsEmpty = True Then
                        UcAddressPanel1.txtAddressLine1.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtAddressLine1.Text)
                        bAddressline1FeildIsEmpty = True
                        If UcAddressPanel1.txtAddressLine1.Text.Length > 0 Then
                            bAddressline1FeildIsEmpty = False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub
    Private Sub txtAddressLine1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If UcAddressPanel1.txtAddressLine1.Text.Length > 0 Then

            Else
                bAddressline1FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try

    End Sub
    Private Sub txtAddressLine2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If UcAddressPanel1.txtAddressLine2.Text.Length > 0 Then

            Else
                bAddressline2FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub
    Private Sub txtAddressLine2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If mbCustomerFormatting = True Then
                If bAddressLine2Validation = True Then
                    If bAddressline2FeildIsEmpty = True Then
                        UcAddressPanel1.txtAddressLine2.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtAddressLine2.Text)
                        bAddressline2FeildIsEmpty = True
                        If UcAddressPanel1.txtAddressLine2.Text.Length > 0 Then
                            bAddressline2FeildIsEmpty = False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub
    Private Sub txtAddressLine3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If mbCustomerFormatting = True Then
                If bAddressLine3Validation = True Then
                    If bAddressline3FeildIsEmpty = True Then
                        UcAddressPanel1.txtAddressLine3.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtAddressLine3.Text)
                        bAddressline3FeildIsEmpty = True
                        If UcAddressPanel1.txtAddressLine3.Text.Length > 0 Then
                            bAddressline3FeildIsEmpty = False
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub
    Private Sub txtAddressLine3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If UcAddressPanel1.txtAddressLine3.Text.Length > 0 Then

            Else
                bAddressline3FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub

    Private Sub txtAddressLine4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            If UcAddressPanel1.txtAddressLine4.Text.Length > 0 Then

            Else
                bAddressline4FeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub
    Private Sub txtAddressLine4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If mbCustomerFormatting = True Then
                If bAddressLine4Validation = True Then
                    If bAddressline4FeildIsEmpty = True Then
                        UcAddressPanel1.txtAddressLine4.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtAddressLine4.Text)
                        bAddressline4FeildIsEmpty = True
                        If UcAddressPanel1.txtAddressLine4.Text.Length > 0 Then
                            bAddressline4FeildIsEmpty = False
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub
    Private Sub txtCity_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The city is title-cased once per emptying, for example "new york" becomes "New
            ' York".
            If mbCustomerFormatting = True Then
                If bCityValidation = True Then
                    If bCityFeildIsEmpty = True Then
                        UcAddressPanel1.txtCity.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtCity.Text)
                        bCityFeildIsEmpty = True
                        If UcAddressPanel1.txtCity.Text.Length > 0 Then
                            bCityFeildIsEmpty = False
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub
    Private Sub txtCity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' Emptying the city box raises bCityFeildIsEmpty so the next Leave reformats it.
            If UcAddressPanel1.txtCity.Text.Length > 0 Then
            Else
                bCityFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub
    Private Sub txtState_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' Emptying the state box raises bStateFeildIsEmpty.
            If UcAddressPanel1.txtState.Text.Length > 0 Then
            Else
                bStateFeildIsEmpty = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)

        End Try
    End Sub
    Private Sub txtState_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The state (county) is title-cased under the same conditions, using bStateValidation.
            If mbCustomerFormatting = True Then
                If bStateValidation = True Then
                    If bStateFeildIsEmpty = True Then
                        UcAddressPanel1.txtState.Text = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(UcAddressPanel1.txtState.Text)
                        bStateFeildIsEmpty = True
                        If UcAddressPanel1.txtState.Text.Length > 0 Then
                            bStateFeildIsEmpty = False
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, sApplicationName)
        End Try
    End Sub

    Private Sub txtYearsAddress_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only characters for which Char.IsDigit is true reach the address-years box.
        e.Handled = Not Char.IsDigit(e.KeyChar)
    End Sub

    Private Sub txtMonthsAddress_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not Char.IsDigit(e.KeyChar)
    End Sub

    Private Sub txtMonthsAddress_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' Clamps address months and employment months to at most 12, treating empty text as 0.
            ' Non-numeric text throws in CInt, and the error is swallowed.
            If CInt(IIf(UcAddressPanel1.txtMonthsAddress.Text = "", 0, UcAddressPanel1.txtMonthsAddress.Text)) > 12 Then UcAddressPanel1.txtMonthsAddress.Text = 12
            If CInt(IIf(txtMonthsEmp.Text = "", 0, txtMonthsEmp.Text)) > 12 Then txtMonthsEmp.Text = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub lnkCurrent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCurrent.LinkClicked
        ' Delegates to the public CurrentClicked so other code can make the same switch without a
        ' click.
        CurrentClicked()
    End Sub
    ''' <summary>
    ''' Greys the current-address link and turns the other two blue, marking which slot is shown.
    ''' </summary>
    Public Sub CurrentClicked()
        lnkCurrent.LinkColor = Color.DarkGray
        lnkPreviousAdd.LinkColor = Color.Blue
        lnkOlder.LinkColor = Color.Blue
        ' SetValues receives the slot flags as they stood before the switch, so this call must
        ' come before the flags are reset. For example, if the previous address was showing, it
        ' receives (False, True, False), and the flags then become (True, False, False).
        SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
        SetCurrentAddress()
        mboolPreviousAddress = False
        mboolCurrentAddress = True
        mboolPreviousPreviousAddress = False
    End Sub
    Public Sub lnkPreviousAdd_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPreviousAdd.LinkClicked
        ' Delegates to PreviousClicked, matching how lnkCurrent uses CurrentClicked.
        PreviousClicked()
    End Sub

End Class
