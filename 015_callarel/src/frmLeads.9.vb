' Checks the lead form before a sale is recorded. A field counts as required only while its
' companion label is visible. Each required field that is blank, or has no selection, makes the
' method return False and adds a name for that field to a comma-separated list passed back through
' the ByRef argument. Label visibility must therefore be set before this is called. Option Compare
' Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class frmLeads
    Inherits frmBase

    ''' <summary>
    ''' Every check runs instead of stopping at the first failure, so all missing fields are
    ''' reported together, in check order, each entry prefixed by a comma and space; for example, a
    ''' blank first name and post code with both labels visible give ", Lead first name, Post code"
    ''' and a result of False.
    ''' </summary>
    Public Function validateInputForSale(ByRef MissingInfoList As String) As Boolean
        Dim result As Boolean = True
        ' Cleared first so text from an earlier call is not carried over; it stays empty when
        ' every check passes.
        MissingInfoList = ""
        If Trim(lblLeadRef.Text) = "" Then
            result = False
            ' Plain assignment instead of appending is enough here because this is the first check
            ' and the list was just cleared.
            MissingInfoList = ", " & Trim(lblLeadRef.Text.Replace(":", ""))
        End If
        ' Trim makes an entry of only spaces count as empty, the same as in every other text check
        ' below.
        If Label28.Visible = True AndAlso Trim(txtFirstName.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Lead first name"
        End If
        If Label3.Visible = True AndAlso Trim(txtLastName.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Lead last name"
        End If

        If Label45.Visible = True AndAlso Trim(txtComunicationType1.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Phone number"
        End If
        If Label46.Visible = True AndAlso Trim(txtComunicationType2.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Mobile number"
        End If
        If Label47.Visible = True AndAlso Trim(txtComunicationType3.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Email address"
        End If

        ' A selected value below 1 counts as no choice; comparing the Object SelectedValue with a
        ' number converts it at run time.
        If Label20.Visible = True AndAlso cboSex.SelectedValue < 1 Then
            result = False
            MissingInfoList = MissingInfoList & ", Sex"
        End If
        ' Nothing for a Date is the type's default value, so this flags the picker only when it
        ' holds that default.
        If Label22.Visible = True AndAlso dtpDOB.Value = Nothing Then
            result = False
            MissingInfoList = MissingInfoList & ",DOB"

        End If
        ' The entry comes from another label's caption with colons removed, trimmed and
        ' lowercased, so a caption "Residential Status:" would add ", residential status"; for
        ' these combo boxes a selected value of 0 counts as no choice.
        If lblResidentialStatus.Visible = True AndAlso cmbResidentialStatus.SelectedValue = 0 Then
            result = False
            MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label36.Text.Replace(":", "")))
        End If

        If Label23.Visible = True AndAlso Trim(txtNetworkRef.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Network reference"
        End If
        If lblMaritalStatus.Visible = True AndAlso cmbMaritalStatus.SelectedValue = 0 Then
            result = False
            MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label13.Text.Replace(":", "")))
        End If
        If lblEMPType.Visible = True AndAlso cmbEmploymentType.SelectedValue = 0 Then
            result = False
            MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label34.Text.Replace(":", "")))
        End If
        If lblEMPStatus.Visible = True AndAlso cmbEmploymentStatus.SelectedValue = 0 Then
            result = False
            MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label33.Text.Replace(":", "")))
        End If
        If lblSourceMan.Visible = True AndAlso cmdLeadSource.SelectedValue = 0 Then
            result = False
            MissingInfoList = MissingInfoList & ", " & LCase(Trim(Label16.Text.Replace(":", "")))
        End If
        If Label29.Visible = True AndAlso Trim(txtPostCode.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Post code"
        End If
        If Label30.Visible = True AndAlso Trim(txtAddressLine1.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Address line 1"
        End If

        If Label31.Visible = True AndAlso Trim(txtAddressLine2.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Address line 2"
        End If
        If Label35.Visible = True AndAlso Trim(txtAddressLine3.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Address line 3"
        End If
        If Label37.Visible = True AndAlso Trim(txtAddressLine4.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Address line 4"
        End If
        If Label38.Visible = True AndAlso Trim(txtAddressLine5.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Address line 5"
        End If
        If Label58.Visible = True AndAlso Trim(txtCity.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", City"
        End If
        If Label39.Visible = True AndAlso Trim(txtState.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", County/State"
        End If
        ' Country, like sex and the correspondence title, counts any selected value below 1 as
        ' unselected, not just 0.
        If Label40.Visible = True AndAlso cboCountry.SelectedValue < 1 Then
            result = False
            MissingInfoList = MissingInfoList & ", Country"
        End If
        'Correspondance
        If lblCompanyNameCor.Visible = True AndAlso Trim(txtCompanyCor.Text) = "" Then
            ' The correspondence fields follow the same pattern, each required only while its own
            ' label is shown.
            result = False
            MissingInfoList = MissingInfoList & ", Company Name"
        End If
        If lblCompanyRegNo.Visible = True AndAlso Trim(txtCompanyRegNoCor.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Company Reg. No"
        End If
        If lblTitleCor.Visible = True AndAlso cboTitleCor.SelectedValue < 1 Then
            result = False
            MissingInfoList = MissingInfoList & ", Title"
        End If
        If lblFirstNameCor.Visible = True AndAlso Trim(txtFirstNameCor.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", First Name"
        End If
        If lblLasNameCor.Visible = True AndAlso Trim(txtLastNameCor.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Last Name"
        End If
        If lblDesignationCor.Visible = True AndAlso Trim(txtJobTitleCor.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Designation"
        End If
        If lblOfficePhoneCor.Visible = True AndAlso Trim(txtComunicationType7Cor.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Office Phone"
        End If
        If lblOfficeEmailCor.Visible = True AndAlso Trim(txtComunicationType9Cor.Text) = "" Then
            result = False
            MissingInfoList = MissingInfoList & ", Office Email"
        End If
        ' False if any check failed; the caller receives the list through the ByRef argument in
        ' both cases.
        Return result
    End Function
End Class
