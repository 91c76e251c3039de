Partial Public Class ucCustomerPanel

    ''' <summary>
    ''' Marks as mandatory the fields the MVNO network's credit vet sends for the applicant and the
    ''' current address (frmSaleConnectionWizardMVNO builds them from this panel), the fields
    ''' ValidateCustomerMandatoryFieldsMVNO checks; the MVNO wizard calls it after the configured
    ''' mandatory fields.
    ''' </summary>
    Public Sub SetCustomerMandatoryFieldsMVNO()
        For Each eField As FieldsAndValidations.enumVF_FieldId In New FieldsAndValidations.enumVF_FieldId() {
                FieldsAndValidations.enumVF_FieldId.Title, FieldsAndValidations.enumVF_FieldId.LastName, FieldsAndValidations.enumVF_FieldId.DOB,
                FieldsAndValidations.enumVF_FieldId.Phone, FieldsAndValidations.enumVF_FieldId.EmploymentType, FieldsAndValidations.enumVF_FieldId.EmploymentStatus,
                FieldsAndValidations.enumVF_FieldId.ResidentialStatus, FieldsAndValidations.enumVF_FieldId.Postcode, FieldsAndValidations.enumVF_FieldId.AddressLine4,
                FieldsAndValidations.enumVF_FieldId.TimeWithAddress}
            DispayMandetoryLabels(True, eField, False)
        Next
    End Sub

    ''' <summary>
    ''' Returns the missing MVNO applicant fields joined by line breaks, or "" when nothing is
    ''' missing: names, birth date, phone, occupation and employment status, residential status,
    ''' post code, first address line or house name, town and time at the address (the fields
    ''' SetCustomerMandatoryFieldsMVNO shows; the title box stays hidden in the wizards, so the
    ''' title is optional). The bank details are checked by the wizard for a direct debit only.
    ''' </summary>
    Public Function ValidateCustomerMandatoryFieldsMVNO() As String
        Dim sMsg As String = ""

        If txtFirstName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblFirstName.Text.Replace(":", ""))) & "." & vbCrLf
        If txtLastName.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(lblLastName.Text.Replace(":", ""))) & "." & vbCrLf
        If Not dtpBirthDate.Checked Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label2.Text.Replace(":", ""))) & "." & vbCrLf
        If txtPhone.Text.Trim = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label69.Text.Replace(":", ""))) & "." & vbCrLf
        If Val(cmbEmploymentType.SelectedValue & "") = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label60.Text.Replace(":", ""))) & "." & vbCrLf
        If Val(cmbEmploymentStatus.SelectedValue & "") = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label65.Text.Replace(":", ""))) & "." & vbCrLf
        If Val(cmbResidentialStatus.SelectedValue & "") = 0 Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(Label59.Text.Replace(":", ""))) & "." & vbCrLf
        If Trim(UcAddressPanel1.txtPostCode.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblPostCode.Text.Replace(":", ""))) & "." & vbCrLf
        If Trim(UcAddressPanel1.txtHouseName.Text) = "" And Trim(UcAddressPanel1.txtAddressLine1.Text) = "" Then sMsg = sMsg & "Please enter customer's " & Trim((UcAddressPanel1.txtAddressLine1.Tag & "").Replace(":", "")) & " or " & Trim((UcAddressPanel1.txtHouseName.Tag & "").Replace(":", "")) & "." & vbCrLf
        If Trim(UcAddressPanel1.txtAddressLine4.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim((UcAddressPanel1.txtAddressLine4.Tag & "").Replace(":", ""))) & "." & vbCrLf
        If Trim(UcAddressPanel1.txtyearsAddress.Text) = "" AndAlso Trim(UcAddressPanel1.txtMonthsAddress.Text) = "" Then sMsg = sMsg & MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.Label31.Text.Replace(":", ""))) & "." & vbCrLf

        Return sMsg
    End Function

End Class
