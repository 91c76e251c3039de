' Collects and checks what the user entered on the customer panel. GetCustomerdetails copies
' control values, plus address values the control already holds, into its m-prefixed fields,
' turning year and month boxes into month totals and back into year/month pairs.
' ValidateMandetoryField checks one field per call and names the empty field in a message box.
' CreateNewcustomer resets the screen with iCustomerID 0, which is what makes
' ValidateCustomerInformation look for existing customers with the same name and postcode through
' the web service. The bank helpers compare the sort code and account number with stored initial
' values, and require both.
Imports System.Data.DataRow
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.mConstant
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common
Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the customer fields from the screen and from the current, previous and
    ''' previous-previous address values held by the control, deriving year and month splits for
    ''' each duration.
    ''' </summary>
    Sub GetCustomerdetails()
        ' Any exception below ends the copy and is passed on to the caller, so details that were
        ' only partly copied are not used.
        Try
            ' IIf evaluates both branches; when no title is selected, the title is stored as 0.
            mintTitleID = IIf(IsNothing(cboTitle.SelectedValue), 0, cboTitle.SelectedValue)
            mstrFirstName = txtFirstName.Text
            mstrSurName = txtLastName.Text
            ' Initials, middle name, email and the street names are not read from any control;
            ' they are always set to empty strings.
            mstrInitials = ""
            mstrMiddlename = ""
            Dim mdteDOB As DateTime
            ' An unchecked birth date picker means no date was given, so the current date and time
            ' is stored in its place.
            If dtpBirthDate.Checked = True Then
                mdteDOB = dtpBirthDate.Value
            Else
                mdteDOB = Now()
            End If
            mstrDateofBirth = mdteDOB
            mstrGender = cboSex.Text
            mstrEmail = ""
            mstrPhoneNumber = txtPhone.Text
            ' The lookup IDs are converted with CInt with no empty check, so a combo whose
            ' SelectedValue cannot be converted throws here and the copy stops.
            mintResidentialStatusID = CInt(cmbResidentialStatus.SelectedValue)
            mintEmploymentTypeID = CInt(cmbEmploymentType.SelectedValue)
            mintEmploymentStatusID = CInt(cmbEmploymentStatus.SelectedValue)
            mintMaritalStatusID = CInt(cmbMaritalStatus.SelectedValue)
            ' An empty box counts as 0, and non-numeric text makes CInt throw. Example: years "2"
            ' and months "3" give 2 * 12 + 3 = 27 months.
            mintTotalMonthsTimeWithEmployer = (CInt(IIf(txtYearsEmp.Text = "", 0, txtYearsEmp.Text)) * 12) + (CInt(IIf(txtMonthsEmp.Text = "", 0, txtMonthsEmp.Text)))
            ' Bank time is summed only when either box has text; with both empty it is 0, the same
            ' total the sum would give.
            If txtMonthsBank.Text <> "" Or txtYearsBank.Text <> "" Then
                Dim iTotalBankMonthsCnt As Integer = 0
                iTotalBankMonthsCnt = Convert.ToInt32(IIf(txtMonthsBank.Text = "", 0, txtMonthsBank.Text)) + (Convert.ToInt32(IIf(txtYearsBank.Text = "", 0, txtYearsBank.Text)) * 12)
                mintTotalMonthsTimeWithBank = iTotalBankMonthsCnt
            Else
                mintTotalMonthsTimeWithBank = 0
            End If

            ' Splits the month total back into whole years and the rest. Example: 27 / 12 = 2.25,
            ' so years is 2 and months is 0.25 * 12 = 3.
            mintYearsTimeWithEmployer = Math.Truncate(mintTotalMonthsTimeWithEmployer / 12)
            mintMonthsTimeWithEmployer = (((mintTotalMonthsTimeWithEmployer / 12) - (Math.Truncate(mintTotalMonthsTimeWithEmployer / 12))) * 12)
            mintYearsTimeWithBank = Math.Truncate(mintTotalMonthsTimeWithBank / 12)
            mintMonthsTimeWithBank = (((mintTotalMonthsTimeWithBank / 12) - (Math.Truncate(mintTotalMonthsTimeWithBank / 12))) * 12)
            mstrCurrentHouseNumber = mCurrentAddressLine1
            mstrCurrentPostCode = mCurrentPostCode
            mstrCurrentStreetName = ""
            mstrCurrentTown = mCurrentCity
            mDateCurrentFrom = mCurrentFrom
            mCurrentFullAddress = mCurrentPostCode & "," & mCurrentAddressLine1 & "," & mCurrentAddressLine2 & "," & mCurrentCity
            mintTotalMonthsatCurrentAddress = mCurrentFrom

            ' Below 12 months all the time goes into months, for example 8 gives 0 years and 8
            ' months; from 12 up the same split is used, so 14 gives 1 year and 2 months.
            If mintTotalMonthsatCurrentAddress >= 12 Then
                mintYearsTimeatCurrentAddress = Math.Truncate(mintTotalMonthsatCurrentAddress / 12)
                mintMonthsTimeatCurrentAddress = (((mintTotalMonthsatCurrentAddress / 12) - (Math.Truncate(mintTotalMonthsatCurrentAddress / 12))) * 12)
            Else
                mintYearsTimeatCurrentAddress = 0
                mintMonthsTimeatCurrentAddress = mintTotalMonthsatCurrentAddress
            End If
            mstrPreviousHouseNumber = mPreviousAddressLine1
            mstrPreviousPostCode = mPreviousPostCode
            mstrPreviousStreetName = ""
            mstrPreviousTown = mPreviousCity
            mPreviousFullAddress = mPreviousPostCode & "," & mPreviousAddressLine1 & "," & mPreviousAddressLine2 & "," & mPreviousCity
            mintTotalMonthsatPreviousAddress = mPreviousFrom
            ' A negative month count is clamped to 0 before it is split, so the year and month
            ' fields are never negative for this address.
            mintTotalMonthsatPreviousAddress = IIf(mintTotalMonthsatPreviousAddress < 0, 0, mintTotalMonthsatPreviousAddress)
            If mintTotalMonthsatPreviousAddress >= 12 Then
                mintYearsTimeatPreviousAddress = Math.Truncate(mintTotalMonthsatPreviousAddress / 12)
                mintMonthsTimeatPreviousAddress = (((mintTotalMonthsatPreviousAddress / 12) - (Math.Truncate(mintTotalMonthsatPreviousAddress / 12))) * 12)
            Else
                mintYearsTimeatPreviousAddress = 0
                mintMonthsTimeatPreviousAddress = mintTotalMonthsatPreviousAddress
            End If
            ' A country ID of 0 marks the previous address as overseas; any other ID marks it as
            ' not overseas.
            mboolPreviuosAddressOverSeas = IIf(mPreviousCountryID = 0, True, False)

            mstrPreviousPreviousHouseNumber = mPreviousPreviousAddressLine1
            mstrPreviousPreviousPostCode = mPreviousPreviousPostCode
            mstrPreviousPreviousStreetName = ""
            mstrPreviousPreviousTown = mPreviousPreviousCity
            mPreviousPreviousFullAddress = mPreviousPreviousPostCode & "," & mPreviousPreviousAddressLine1 & "," & mPreviousPreviousAddressLine2 & "," & mPreviousPreviousCity
            mintTotalMonthsatPreviousPreviousAddress = mPreviousPreviousFrom
            ' The same clamp to 0 and the same year/month split are applied to the address before
            ' the previous one.
            mintTotalMonthsatPreviousPreviousAddress = IIf(mintTotalMonthsatPreviousPreviousAddress < 0, 0, mintTotalMonthsatPreviousPreviousAddress)

            If mintTotalMonthsatPreviousPreviousAddress >= 12 Then
                mintYearsTimeatPreviousPreviousAddress = Math.Truncate(mintTotalMonthsatPreviousPreviousAddress / 12)
                mintMonthsTimeatPreviousPreviousAddress = (((mintTotalMonthsatPreviousPreviousAddress / 12) - (Math.Truncate(mintTotalMonthsatPreviousPreviousAddress / 12))) * 12)
            Else
                mintYearsTimeatPreviousPreviousAddress = 0
                mintMonthsTimeatPreviousPreviousAddress = mintTotalMonthsatPreviousPreviousAddress
            End If
            mboolPreviousPreviousAddressOverSeas = IIf(mPreviousPreviousCountryID = 0, True, False)
            ' Index 0 means direct debit. Any other index, including none selected, gives
            ' "BillMe". Only the EE wizard hands over its payment combo; without it Paytype is
            ' left as it is.
            If optDirectDebit IsNot Nothing Then Paytype = IIf(optDirectDebit.SelectedIndex = 0, "DirectDebit", "BillMe")
            ' The three communication consents are copied straight from their check boxes.
            mboolAllowEEtoCommunicateViaText = chkEEViaText.Checked
            mboolAllowEEtoCommunicateViaEmail = chkEEviaEmail.Checked
            mboolbAllowEEtoCommunicateViaUsageInformation = chkViaUsageInfo.Checked
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Checks one field chosen by iFieldID and returns False after a message when it is required
    ''' and empty; bEnable False passes every field. Ids not listed here return True.
    ''' </summary>
    Function ValidateMandetoryField(ByVal iFieldID As Integer, ByVal bEnable As Boolean, ByVal b2BFieldOmmit As Boolean) As Boolean
        Select Case iFieldID
            Case eCustomerFields.cFirstName
                If bEnable = True AndAlso Trim(txtFirstName.Text) = "" Then
                    ' The message is MISSINGFILEDMSG followed by the label text trimmed,
                    ' lowercased, with colons removed and a full stop added; a label "Surname:"
                    ' becomes "surname.".
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(lblFirstName.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cLastName
                If bEnable = True AndAlso Trim(txtLastName.Text) = "" Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(lblLastName.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cMobilePhone
                ' Both phone checks are skipped when bMobilePhoneEmailMandetory is True.
                If bEnable = True AndAlso Trim(txtPhone.Text) = "" AndAlso bMobilePhoneEmailMandetory = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label69.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cHomePhone
                If bEnable = True AndAlso Trim(txtComunicationType2.Text) = "" AndAlso bMobilePhoneEmailMandetory = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label14.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cGender
                ' b2BFieldOmmit True skips this check and the duration, residential, marital and
                ' employment checks; the name, DOB, source and address checks ignore it.
                If bEnable = True AndAlso cboSex.SelectedValue Is Nothing AndAlso b2BFieldOmmit = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(lblSex.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cDOB
                If bEnable = True AndAlso dtpBirthDate.Checked = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label2.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cDuration
                ' Duration fails only when both the years and the months boxes are blank; either
                ' one filled is enough.
                If bEnable = True AndAlso (Trim(txtYearsEmp.Text) = "" AndAlso Trim(txtMonthsEmp.Text) = "") AndAlso b2BFieldOmmit = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label62.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cResidential
                ' For the lookup combos a SelectedValue of 0 counts as nothing chosen.
                If bEnable = True AndAlso cmbResidentialStatus.SelectedValue = 0 AndAlso b2BFieldOmmit = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label59.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cMaritalStatus
                If bEnable = True AndAlso cmbMaritalStatus.SelectedValue = 0 AndAlso b2BFieldOmmit = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label66.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cEmploymentType
                If bEnable = True AndAlso cmbEmploymentType.SelectedValue = 0 AndAlso b2BFieldOmmit = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label60.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cEmploymentStatus
                If bEnable = True AndAlso cmbEmploymentStatus.SelectedValue = 0 AndAlso b2BFieldOmmit = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(Label65.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cSource
                If bEnable = True AndAlso cboSource.SelectedValue = 0 Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(lblSource.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cPostCode
                ' The postcode check is skipped when bPostcodeNotMandatory is True.
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtPostCode.Text) = "" AndAlso bPostcodeNotMandatory = False Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblPostCode.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cAddressLine1
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtAddressLine1.Text) = "" Then
                    ' The address lines take their name from the text box Tag, not from a label,
                    ' so Tag must be set or ToString on Nothing throws.
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine1.Tag.ToString().Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cAddressLine2
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtAddressLine2.Text) = "" Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine2.Tag.ToString().Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cAddressLine3
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtAddressLine3.Text) = "" Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine3.Tag.ToString().Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cAddressLine4
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtAddressLine4.Text) = "" Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.txtAddressLine4.Tag.ToString().Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cCityTown
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtCity.Text) = "" Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblCity.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cCountyState
                If bEnable = True AndAlso Trim(UcAddressPanel1.txtState.Text) = "" Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblState.Text.Replace(":", ""))) & ".") : Return False
                End If
            Case eCustomerFields.cCountry
                If bEnable = True AndAlso UcAddressPanel1.cboCountry.SelectedValue Is Nothing Then
                    MsgBox(MISSINGFILEDMSG & LCase(Trim(UcAddressPanel1.lblCountryID.Text.Replace(":", ""))) & ".") : Return False
                End If
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Prepares the panel for a brand new customer. BindLookups, SetCustomerScreen,
    ''' ClearCustomerScreen and LoadCustomerDataOnce run first, so the defaults set below are not
    ''' undone by the clear.
    ''' </summary>
    Function CreateNewcustomer()
        ' Holds the year 18 years before the current one as text; with current year Y the picker
        ' is later set to 1 January of Y - 18.
        Dim sToday As String = (Now.Year - 18)

        BindLookups()
        SetCustomerScreen(True)
        ClearCustomerScreen()
        LoadCustomerDataOnce()
        ' The customer reference is taken from the shared reference generator for the logged-in
        ' site and workstation before anything is saved.
        mstrCustomerRefNum = Calritro.View.Common.mCommon.GetNextReference(Calritro.View.Common.cSession.LogedInSiteID, Calritro.View.Common.cSession.LogedInWorkstationID, eReference.CustomerRef)
        mboolNewCustomer = True
        mboolCurrentAddress = True

        dtpBirthDate.Value = CDate(sToday & "/01/01")
        ' The default date is only shown: while the picker stays unchecked, GetCustomerdetails
        ' stores the current date and the DOB check fails.
        dtpBirthDate.Checked = False
        btnCustomerEdit2.Enabled = False
        lnkMore.Visible = True
        ' iCustomerID 0 is the new-customer marker that ValidateCustomerInformation tests before
        ' searching for duplicates.
        iCustomerID = 0
        cboTitle.Focus()
        setUpperCaseValidation()
    End Function
    ''' <summary>
    ''' Returns True when saving may go on, either as a new customer or as a chosen existing one. It
    ''' returns False when the user picks neither in the match dialog or an error occurs.
    ''' </summary>
    Function ValidateCustomerInformation() As Boolean
        Try
            ' Using disposes the match dialog on every Return path inside the block.
            Using objPostCodeValidateForm As New frmUserControlPostCodeValidate
            ' The duplicate search runs only for a new customer whose postcode is mandatory;
            ' otherwise the method returns True at once.
            If iCustomerID = 0 And bPostcodeNotMandatory = False Then
                ' Names are trimmed and the postcode is trimmed and uppercased before the web
                ' service compares them with the dealer's customers.
                Dim dsResult As DataSet = Calritro.View.Common.Common.oWS.CustomerNameAndPostCodeValidate(txtFirstName.Text.Trim(), UcAddressPanel1.txtPostCode.Text.Trim.ToUpper(), Calritro.View.Common.cSession.DealerCode, txtLastName.Text.Trim())
                If dsResult.Tables("tblCustomerValidate") Is Nothing = False Then
                    If (dsResult.Tables("tblCustomerValidate").Rows.Count > 0) Then
                        objPostCodeValidateForm.dsMatchPostCode = dsResult
                        objPostCodeValidateForm.ShowDialog()
                        ' Choosing to continue drops any selected customer row and keeps the
                        ' record as new.
                        If objPostCodeValidateForm.bContinueSave Then
                            drSaleCustomer = Nothing
                            iCustomerID = 0
                            Return True
                        End If

                        ' Picking an existing customer switches the panel to that record: its row
                        ' is fetched by ID and SetCustomer fills the screen from drSaleCustomer.
                        If objPostCodeValidateForm.iCustomerID > 0 Then
                            iCustomerID = objPostCodeValidateForm.iCustomerID
                            Dim strXML As String = ""
                            Dim dsCustDetails As DataSet = Calritro.View.Common.Common.oWS.PostCodeValidatedCustomerList(iCustomerID, Calritro.View.Common.cSession.DealerCode)
                            ' oDr(0) needs at least one matching row; an empty result throws
                            ' IndexOutOfRangeException, which the Catch turns into a message and
                            ' False.
                            Dim oDr As DataRow() = dsCustDetails.Tables("tblCustomerSearch").Select("CustomerID = " & iCustomerID)
                            drSaleCustomer = oDr(0)
                            SetCustomer(Nothing, Nothing)
                            Return True
                        Else
                            ' Closing the dialog without a choice resets to a new customer and
                            ' stops the save.
                            drSaleCustomer = Nothing
                            iCustomerID = 0
                            Return False
                        End If
                    Else
                        ' No matching rows means no duplicate, so saving goes on.
                        Return True
                    End If

                End If
            Else
                Return True
            End If
            End Using

        Catch ex As Exception
            ' Any failure, including the web service calls, is shown with the application name as
            ' title and stops the save.
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sets mboolChangeInputs True when the trimmed sort code or account number differs from the
    ''' stored initial value, compared case-sensitively.
    ''' </summary>
    Sub validateInputChanges()
        If mstrInitialSortcode <> txtbankSortCode.Text.Trim() Or mstrInitialAccountNumber <> txtBankAccountNumber.Text.Trim() Then
            mboolChangeInputs = True
        Else
            mboolChangeInputs = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when both bank fields have text. The sort code is checked first, so with
    ''' both blank only its message appears. After a message there is no Return, so the caller gets
    ''' False.
    ''' </summary>
    Function validateBankInputdata() As Boolean
        If txtbankSortCode.Text.Trim() = "" Then
            MsgBox("Please specify bank sort code.", MsgBoxStyle.Information, sApplicationName)
        ElseIf txtBankAccountNumber.Text.Trim() = "" Then
            MsgBox("Please specify bank account number.", MsgBoxStyle.Information, sApplicationName)
        Else
            Return True
        End If

    End Function

End Class
