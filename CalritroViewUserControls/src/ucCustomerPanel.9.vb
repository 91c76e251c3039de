' Checks whether the customer-entry controls on this panel, and on the embedded address panel
' UcAddressPanel1, are filled in, and builds a message naming each missing field.
' ValidateMandetoryField checks one field chosen by an eCustomerFieldID value. It appends to a
' caller-owned ByRef string and returns False when that field is missing. The three
' network-specific functions each check a fixed set of controls and return the collected text,
' which is empty when nothing was found missing. Most lines are MISSINGFILEDMSG plus the
' lowercased caption with colons removed, then "." and CRLF. The EE variant also reads and sets
' address-validation state, may show a Yes/No dialog, and checks the email format with a regular
' expression.
Imports System.Text.RegularExpressions

Partial Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' A field counts as missing only when bEnable is True and the control is empty, so passing
    ''' bEnable False makes every ID pass. IDs not listed fall to Case Else and pass.
    ''' sMissingFieldList is appended to and never cleared, so one string can collect lines across
    ''' many calls. Example: firstname, blank text and a label reading "First Name:" appends
    ''' MISSINGFILEDMSG &amp; "first name." &amp; vbCrLf and returns False.
    ''' </summary>
    Function ValidateMandetoryField(ByVal iFieldID As Integer, ByVal bEnable As Boolean, ByVal b2BFieldOmmit As Boolean, ByRef sMissingFieldList As String) As Boolean
        Select Case iFieldID
            Case eCustomerFieldID.firstname
                If bEnable AndAlso Trim(txtFirstName.Text) = "" Then
                    ' Trim makes whitespace-only input count as empty, and removing ":" turns a
                    ' caption such as "First Name:" into "first name" for the message.
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(lblFirstName.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.lastname
                If bEnable AndAlso Trim(txtLastName.Text) = "" Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(lblLastName.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.Phone
                ' Phone is checked only while bMobilePhoneEmailMandetory is False; when that flag
                ' is True, a blank phone passes here.
                If bEnable AndAlso Trim(txtPhone.Text) = "" AndAlso Not bMobilePhoneEmailMandetory Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label69.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.Email
                ' The email value lives in txtComunicationType2 with its caption on Label14, and
                ' it follows the same bMobilePhoneEmailMandetory rule as phone.
                If bEnable AndAlso Trim(txtComunicationType2.Text) = "" AndAlso Not bMobilePhoneEmailMandetory Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label14.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.Sex
                ' Sex is tested for a SelectedValue of Nothing rather than 0, and b2BFieldOmmit
                ' lifts the requirement.
                If bEnable AndAlso cboSex.SelectedValue Is Nothing AndAlso Not b2BFieldOmmit Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(lblSex.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.birthdate
                ' The birth date is taken as missing when the picker's Checked property is False,
                ' whatever date it shows.
                If bEnable AndAlso Not dtpBirthDate.Checked Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label2.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.Years_Emp
                ' Either part is enough: years "" with months "4" passes, and only both blank
                ' fails.
                If bEnable AndAlso (Trim(txtYearsEmp.Text) = "" AndAlso Trim(txtMonthsEmp.Text) = "") AndAlso Not b2BFieldOmmit Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label62.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.ResidentialStatus
                ' For this combo and the other status combos, a SelectedValue of 0 is treated as
                ' no choice made, and b2BFieldOmmit lifts the check.
                If bEnable AndAlso cmbResidentialStatus.SelectedValue = 0 AndAlso Not b2BFieldOmmit Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label59.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.MaritalStatus
                If bEnable AndAlso cmbMaritalStatus.SelectedValue = 0 AndAlso Not b2BFieldOmmit Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label66.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.EmploymentType
                If bEnable AndAlso cmbEmploymentType.SelectedValue = 0 AndAlso Not b2BFieldOmmit Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label60.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.EmploymentStatus
                If bEnable AndAlso cmbEmploymentStatus.SelectedValue = 0 AndAlso Not b2BFieldOmmit Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(Label65.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.Source
                ' Source uses the same 0-means-unchosen rule but is not lifted by b2BFieldOmmit.
                If bEnable AndAlso cboSource.SelectedValue = 0 Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(lblSource.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.PostCode
                ' Postcode is skipped entirely while bPostcodeNotMandatory is True.
                If bEnable AndAlso Trim(UcAddressPanel1.txtPostCode.Text) = "" AndAlso Not bPostcodeNotMandatory Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblPostCode.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.AddressLine1
                If bEnable AndAlso Trim(UcAddressPanel1.txtAddressLine1.Text) = "" Then
                    ' Address lines take their caption from the text box Tag instead of a label,
                    ' so the Tag must be set for the message to be built.
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine1.Tag.ToString.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.AddressLine2
                If bEnable AndAlso Trim(UcAddressPanel1.txtAddressLine2.Text) = "" Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine2.Tag.ToString.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.AddressLine3
                If bEnable AndAlso Trim(UcAddressPanel1.txtAddressLine3.Text) = "" Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine3.Tag.ToString.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.AddressLine4
                If bEnable AndAlso Trim(UcAddressPanel1.txtAddressLine4.Text) = "" Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine4.Tag.ToString.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.City
                If bEnable AndAlso Trim(UcAddressPanel1.txtCity.Text) = "" Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblCity.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.State
                If bEnable AndAlso Trim(UcAddressPanel1.txtState.Text) = "" Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblState.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case eCustomerFieldID.CountryID
                ' Country is missing only when the combo has no SelectedValue at all.
                If bEnable AndAlso UcAddressPanel1.cboCountry.SelectedValue Is Nothing Then
                    sMissingFieldList = sMissingFieldList & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblCountryID.Text.Replace(":", ""))) & "." & vbCrLf
                    Return False
                Else
                    Return True
                End If
            Case Else
                Return True
        End Select
    End Function
    Public Function ValidateCustomerMandatoryFieldsTMobile(Optional ByVal connectionType As Integer = 0) As String
        Dim sMsg As String = ""


        ' Names are required for every connection type.
        If txtFirstName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblFirstName.Text.Replace(":", ""))) & "." & vbCrLf
        If txtLastName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblLastName.Text.Replace(":", ""))) & "." & vbCrLf
        ' connectionType 3 skips the birth date, as the note says for lead customers.
        If connectionType <> 3 Then '///////////RULE CHANGE Lead is description for Lead Customer, leave bdate mandatory 
            If Not dtpBirthDate.Checked Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label2.Text.Replace(":", ""))) & "." & vbCrLf
        End If


        If connectionType <> 3 Then
            If Trim(txtYearsEmp.Text) = "" AndAlso Trim(txtMonthsEmp.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label62.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType <> 3 Then
            If cmbResidentialStatus.SelectedValue = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label59.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType <> 3 Then
            If cmbEmploymentStatus.SelectedValue = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label65.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType <> 3 Then
            If Trim(UcAddressPanel1.txtPostCode.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblPostCode.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType = 0 Then
            If Trim(UcAddressPanel1.txtAddressLine1.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine1.Tag.ToString.Replace(":", ""))) & "." & vbCrLf
        End If
        If Trim(UcAddressPanel1.txtAddressLine4.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine4.Tag.ToString.Replace(":", ""))) & "." & vbCrLf

        If connectionType <> 3 Then
            ' Time at address is satisfied by either the years or the months box.
            If Trim(UcAddressPanel1.txtyearsAddress.Text) = "" AndAlso Trim(UcAddressPanel1.txtMonthsAddress.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.Label31.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType <> 3 Then
            ' Time with bank follows the same either-box rule and is skipped for connectionType 3.
            If Trim(txtYearsBank.Text) = "" AndAlso Trim(txtMonthsBank.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label49.Text.Replace(":", ""))) & "." & vbCrLf
        End If

        ' The existing-phone check applies only when the existing-customer box is ticked and
        ' ShowExistingCustomertoTheNetwork is True.
        If chkExistingCustomer.Checked AndAlso Trim(txtExistingPhone.Text = "") AndAlso ShowExistingCustomertoTheNetwork Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label96.Text.Replace(":", ""))) & "." & vbCrLf

        Return sMsg
    End Function
    ''' <summary>
    ''' Five fixed checks with no connection-type rules; phone is required here without regard to
    ''' bMobilePhoneEmailMandetory.
    ''' </summary>
    Public Function ValidateCustomerMandatoryFieldsVodafone() As String
        Dim sMsg As String = ""

        If txtFirstName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblFirstName.Text.Replace(":", ""))) & "." & vbCrLf
        If txtLastName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblLastName.Text.Replace(":", ""))) & "." & vbCrLf
        If txtPhone.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label69.Text.Replace(":", ""))) & "." & vbCrLf
        If cmbEmploymentType.SelectedValue = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label60.Text.Replace(":", ""))) & "." & vbCrLf
        If cmbEmploymentStatus.SelectedValue = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label65.Text.Replace(":", ""))) & "." & vbCrLf
        Return sMsg
    End Function
    ''' <summary>
    ''' Follows the T-Mobile rules for names, birth date, employment, residence and postcode, adding
    ''' house name, account holder, bank time, marketing, address validation, credit card and email
    ''' checks. Calling it can show a dialog and change the address-prompt flags, so it is not free
    ''' of side effects.
    ''' </summary>
    Public Function ValidateCustomerMandatoryFieldsEE(Optional ByVal connectionType As Integer = 0) As String
        Dim sMsg As String = ""

        If txtFirstName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblFirstName.Text.Replace(":", ""))) & "." & vbCrLf
        If txtLastName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblLastName.Text.Replace(":", ""))) & "." & vbCrLf

        If connectionType <> 3 Then '///////////RULE CHANGE Lead is description for Lead Customer, leave bdate mandatory 
            If Not dtpBirthDate.Checked Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label2.Text.Replace(":", ""))) & "." & vbCrLf
        End If

        If connectionType <> 3 Then
            If Trim(txtYearsEmp.Text) = "" AndAlso Trim(txtMonthsEmp.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label62.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType <> 3 Then
            If cmbResidentialStatus.SelectedValue = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label59.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        If connectionType <> 3 Then
            If cmbEmploymentStatus.SelectedValue = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label65.Text.Replace(":", ""))) & "." & vbCrLf
        End If

        If connectionType <> 3 Then
            If Trim(UcAddressPanel1.txtPostCode.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblPostCode.Text.Replace(":", ""))) & "." & vbCrLf
        End If


        If Trim(UcAddressPanel1.txtHouseName.Text) = "" And Trim(UcAddressPanel1.txtAddressLine1.Text) = "" Then sMsg = sMsg & "Please enter customer's " & Trim(UcAddressPanel1.txtAddressLine1.Tag.ToString.Replace(":", "")) & " or " & Trim(UcAddressPanel1.txtHouseName.Tag.ToString.Replace(":", "")) & "." & vbCrLf

        If Trim(UcAddressPanel1.txtAddressLine4.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine4.Tag.ToString.Replace(":", ""))) & "." & vbCrLf
        If connectionType <> 3 Then
            If Trim(UcAddressPanel1.txtyearsAddress.Text) = "" AndAlso Trim(UcAddressPanel1.txtMonthsAddress.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.Label31.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        ' The account holder is required unless the parent form is named frmSaleConnectionWizardEE
        ' or the process ID equals EE_EBUSINESS_PROCESS_ID. This needs the control to sit on a
        ' form so that ParentForm is set.
        If Me.ParentForm.Name <> "frmSaleConnectionWizardEE" AndAlso intEBusinessProcessID <> EE_EBUSINESS_PROCESS_ID Then
            If txtAccountHolderName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label48.Text.Replace(":", ""))) & "." & vbCrLf
        End If
        ' Unlike the T-Mobile check, time with bank is required here for every connection type,
        ' including 3.
        If Trim(txtYearsBank.Text) = "" AndAlso Trim(txtMonthsBank.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label49.Text.Replace(":", ""))) & "." & vbCrLf

        If chkExistingCustomer.Checked AndAlso Trim(txtExistingPhone.Text = "") AndAlso ShowExistingMobileNumber Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label96.Text.Replace(":", ""))) & "." & vbCrLf

        ' The marketing caption is quoted in its original case rather than lowercased.
        If cmbMarketing.SelectedValue = 0 Then sMsg = sMsg & "Please enter customer '" & Trim(lblMarketingAllowed.Text.Replace(":", "")) & "'." & vbCrLf

        ' The previous-address and Post Code Anywhere checks run only while AddressValidated is
        ' False.
        If Not AddressValidated Then

            ' Example: mCurrentFrom 20 with no previous postcode asks for the previous address,
            ' and no dialog appears. With connectionType 3 that case adds nothing. mCurrentFrom
            ' 40, or a previous postcode present, goes to the dialog branch.
            If mCurrentFrom < 36 And mPreviousPostCode.Trim = "" Then
                If connectionType <> 3 Then
                    sMsg = sMsg & vbCrLf & Trim("Period of occupancy in the current address is less than 36 months. Please enter the previous address") & "." & vbCrLf
                End If
            Else
                ' The dialog is shown at most once while the flag stays set, because the flag is
                ' set after the first showing whatever the answer. Answering No adds a line this
                ' time only. Later calls skip the branch, so the same unvalidated address then
                ' passes unless the flag is reset.
                If Not bAddressValidationMessagePrompeted Then
                    Dim answer As DialogResult = MessageBox.Show("You have not validated the customer's addresses (current and previous) through 'Post Code Anywhere'. Do you want to continue without this validation?", sApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If answer = DialogResult.No Then
                        sMsg = sMsg & vbCrLf & Trim("Please validate the customer's addresses (current and previous) through 'Post Code Anywhere'") & "." & vbCrLf
                    End If
                    ' The customer ID is recorded alongside the flag, tying the prompt to the
                    ' customer shown at that moment.
                    bAddressValidationMessagePrompeted = True : iAddressValidationMessagePrompetedCustomerID = iCustomerID
                End If
            End If
        End If

        If connectionType <> 3 Then
            ' This check uses SelectedIndex, not SelectedValue, so selecting the first list item
            ' counts as unanswered.
            If cmbOwnsCreditCard.SelectedIndex = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label92.Text.Replace(":", ""))) & "." & vbCrLf
        End If


        If Regex.IsMatch(txtComunicationType2.Text, "^(?("")("".+?(?<!\\)""@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9][\-a-z0-9]{0,22}[a-z0-9]))$", RegexOptions.IgnoreCase) = False Then
            sMsg = sMsg & "Please enter customer  valid " & LCase(Trim(Label14.Text.Replace(":", ""))) & "." & vbCrLf

        End If

        ' An empty string means every EE check passed and, if a dialog was shown, the user chose
        ' to continue.
        Return sMsg


    End Function

End Class
