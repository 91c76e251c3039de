' Part of the customer panel user control: it turns empty or filled entry fields into per-field
' validation flags, enables or disables the whole customer entry screen, fills the controls from a
' loaded customer DataSet, and reads company settings from the session into bank and postcode
' fields. The postcode settings are also pushed down to the embedded address panel. State flows
' between methods through shared fields: mbUsePostCodeAutomation, set by
' GetCompanyInfoforpostcode, decides how setUpperCaseValidation treats the address fields, so that
' flag only reflects the company row once GetCompanyInfoforpostcode has run. Every method catches
' its own exceptions and reports them in a critical message box titled with sApplicationName, so
' work done before a failure is kept.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Math
Imports System.Convert

Imports Calritro.View.Common

#End Region

Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each flag is True when its text box is empty and False when it holds any text, so a True
    ''' flag marks a field still missing. For example, an empty first name gives
    ''' bFirstNameValidation = True. The function sets fields only and no caller gets a value from
    ''' it.
    ''' </summary>
    Public Function setUpperCaseValidation()

        Try
            If txtFirstName.Text.Length > 0 Then
                bFirstNameValidation = False
            Else
                bFirstNameValidation = True
            End If
            If txtLastName.Text.Length > 0 Then
                blastNameValidation = False
            Else
                blastNameValidation = True
            End If
            ' With postcode automation on, every address flag is cleared whatever the text boxes
            ' hold, so even an empty postcode gives bPostCodeValidation = False.
            ' bAddressLine5Validation is set only in this branch; the manual branch below leaves
            ' it at its previous value.
            If mbUsePostCodeAutomation Then
                bPostCodeValidation = False
                bAddressLine1Validation = False
                bAddressLine2Validation = False
                bAddressLine3Validation = False
                bAddressLine4Validation = False
                bAddressLine5Validation = False
                bCityValidation = False
                bStateValidation = False
            Else
                ' Manual entry branch: each address box is checked on its own, using the same
                ' empty-means-True rule as the name fields.
                If UcAddressPanel1.txtPostCode.Text.Length > 0 Then
                    bPostCodeValidation = False
                Else
                    bPostCodeValidation = True
                End If
                If UcAddressPanel1.txtAddressLine1.Text.Length > 0 Then
                    bAddressLine1Validation = False
                Else
                    bAddressLine1Validation = True
                End If
                If UcAddressPanel1.txtAddressLine2.Text.Length > 0 Then
                    bAddressLine2Validation = False
                Else
                    bAddressLine2Validation = True
                End If
                If UcAddressPanel1.txtAddressLine3.Text.Length > 0 Then
                    bAddressLine3Validation = False
                Else
                    bAddressLine3Validation = True
                End If
                If UcAddressPanel1.txtAddressLine4.Text.Length > 0 Then
                    bAddressLine4Validation = False
                Else
                    bAddressLine4Validation = True
                End If

                If UcAddressPanel1.txtCity.Text.Length > 0 Then
                    bCityValidation = False
                Else
                    bCityValidation = True
                End If
                If UcAddressPanel1.txtState.Text.Length > 0 Then
                    bStateValidation = False
                Else
                    bStateValidation = True
                End If
            End If


        Catch ex As Exception
            ' Flags set before an exception keep their new values; the later ones keep their old
            ' values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Function
    ''' <summary>
    ''' Sets Enabled to isenable on every customer, address, bank and link control, including the
    ''' buttons inside UcAddressPanel1. The ExistingCustomerchk, OwnsCreditCardCombo and
    ''' ExistingPhonetxt arrays are optional mirrors. Only their first element is touched, and only
    ''' when the array is non-empty.
    ''' </summary>
    Public Sub SetCustomerScreen(ByVal isenable As Boolean)
                cboTitle.Enabled = isenable
                txtFirstName.Enabled = isenable
                txtLastName.Enabled = isenable
                cboSex.Enabled = isenable
                txtComunicationType2.Enabled = isenable
                dtpBirthDate.Enabled = isenable
                cmbMaritalStatus.Enabled = isenable
                cmbResidentialStatus.Enabled = isenable
                cmbEmploymentType.Enabled = isenable
                cmbEmploymentStatus.Enabled = isenable
                txtYearsEmp.Enabled = isenable
                txtMonthsEmp.Enabled = isenable
                txtPhone.Enabled = isenable
                UcAddressPanel1.txtPostCode.Enabled = isenable
                UcAddressPanel1.txtAddressLine1.Enabled = isenable
                UcAddressPanel1.txtHouseName.Enabled = isenable
                UcAddressPanel1.txtAddressLine2.Enabled = isenable
                UcAddressPanel1.txtAddressLine3.Enabled = isenable
                UcAddressPanel1.txtAddressLine4.Enabled = isenable
                UcAddressPanel1.txtCity.Enabled = isenable
                UcAddressPanel1.txtState.Enabled = isenable
                UcAddressPanel1.cboCountry.Enabled = isenable
                UcAddressPanel1.txtyearsAddress.Enabled = isenable
                UcAddressPanel1.txtMonthsAddress.Enabled = isenable
                lnkCurrent.Enabled = isenable
                lnkPreviousAdd.Enabled = isenable
                lnkOlder.Enabled = isenable
                UcAddressPanel1.btnPostCode.Enabled = isenable
                UcAddressPanel1.btnAddressValidation.Enabled = isenable
                cboSource.Enabled = isenable
                txtNetworkReferenceNo.Enabled = isenable
                txtbankSortCode.Enabled = isenable
                txtBankName.Enabled = isenable
                txtBranchName.Enabled = isenable
                txtBankAccountNumber.Enabled = isenable
                txtAccountHolderName.Enabled = isenable
                txtYearsBank.Enabled = isenable
                txtMonthsBank.Enabled = isenable
                chkExistingCustomer.Enabled = isenable
                cmbOwnsCreditCard.Enabled = isenable
                txtExistingPhone.Enabled = isenable
                If ExistingCustomerchk.Length > 0 Then
                    CType(Me.ExistingCustomerchk(0), CheckBox).Enabled = isenable
                End If
                If OwnsCreditCardCombo.Length > 0 Then
                    CType(Me.OwnsCreditCardCombo(0), ComboBox).Enabled = isenable
                End If
                If ExistingPhonetxt.Length > 0 Then
                    CType(Me.ExistingPhonetxt(0), TextBox).Enabled = isenable
                End If
                ' Runs after the blanket enable above. A ticked existing-customer box is always
                ' left disabled, even when isenable is True, so that status cannot be unticked
                ' from this screen.
                If chkExistingCustomer.Checked Then
                    chkExistingCustomer.Enabled = False
                    If ExistingCustomerchk.Length > 0 Then
                        CType(Me.ExistingCustomerchk(0), CheckBox).Enabled = False
                    End If
                End If


    End Sub
    ''' <summary>
    ''' Fills the controls from the first row of mdsCustomer table 0. It also reads the Contact
    ''' table and tblAddressIDList, which must each have at least one row; otherwise the exception
    ''' is reported and the controls stay partly filled. If table 0 has no rows, nothing changes.
    ''' </summary>
    Sub BindCustomerDetails()
        Dim iHours, iYears, iMonths As Integer
        Dim dsExistingCustomer As DataSet
        Dim dsExistingCustomerToTheNetwork As Object
        Try

            If mdsCustomer.Tables(0).Rows.Count > 0 Then
                Me.txtPhone.Text = CType(IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("MainPhone")) = True, "", mdsCustomer.Tables(0).Rows(0).Item("MainPhone")), String)
                miContactID = CType(mdsCustomer.Tables("Contact").Rows(0).Item("ContactID"), Integer)
                ' tblAddressIDList is read by position: row 0 is the current address, row 1 the
                ' previous one and row 2 the one before that. A missing row or DBNull gives ID 0.
                miAddressID = CType(mdsCustomer.Tables("tblAddressIDList").Rows(0).Item("AddressID"), Integer)
                If mdsCustomer.Tables("tblAddressIDList").Rows.Count > 1 Then
                    miPreviousAddressID = CType(IIf(IsDBNull(mdsCustomer.Tables("tblAddressIDList").Rows(1).Item("AddressID")) = True, 0, mdsCustomer.Tables("tblAddressIDList").Rows(1).Item("AddressID")), Integer)
                Else
                    miPreviousAddressID = 0
                End If
                If mdsCustomer.Tables("tblAddressIDList").Rows.Count > 2 Then
                    miPreviousPreviousAddressID = CType(IIf(IsDBNull(mdsCustomer.Tables("tblAddressIDList").Rows(2).Item("AddressID")) = True, 0, mdsCustomer.Tables("tblAddressIDList").Rows(2).Item("AddressID")), Integer)
                Else
                    miPreviousPreviousAddressID = 0
                End If
                ' A DBNull ID becomes SelectedValue 0, which selects whatever list item has value
                ' 0, if any.
                Me.cmbMaritalStatus.SelectedValue = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("MaritalStatusID")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("MaritalStatusID"))
                Me.cmbEmploymentStatus.SelectedValue = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("EmploymentStatusID")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("EmploymentStatusID"))
                Me.cmbEmploymentType.SelectedValue = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("EmploymentTypeID")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("EmploymentTypeID"))
                ' The stored value is treated as a count of months and split into years and
                ' months. For example, 30 gives 30 / 12 = 2.5, so Truncate gives 2 years and (2.5
                ' - 2) * 12 = 6 months. CType to Integer rounds, which absorbs small
                ' floating-point error such as 6.9999 becoming 7. A negative total truncates
                ' toward zero: -5 gives 0 years and -5 months.
                Dim totalHours As Integer = CType(IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("TimeWithEmployer")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("TimeWithEmployer")), Integer)
                iHours = CType(Truncate(totalHours / 12), Integer)
                iMonths = CType(((totalHours / 12) - Truncate(totalHours / 12)) * 12, Integer)
                Me.txtYearsEmp.Text = iHours
                Me.txtMonthsEmp.Text = iMonths
                Me.cmbResidentialStatus.SelectedValue = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("ResedentialStatusID")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("ResedentialStatusID"))
                Me.cboSource.SelectedValue = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("SourceID")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("SourceID"))
                Me.cmbResidentialStatus.SelectedValue = IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("ResedentialStatusID")) = True, 0, mdsCustomer.Tables(0).Rows(0).Item("ResedentialStatusID"))
                Me.txtNetworkReferenceNo.Text = CType(IIf(IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("NetworkReferenceNo")) = True, "", mdsCustomer.Tables(0).Rows(0).Item("NetworkReferenceNo")), String)
                SetCustomerNetworkCheckBoxes(dsCustomerNetwork)
                ' These three fields capture the check boxes as they stand after the call on the
                ' line above, so they must stay after it.
                mboolAllowEEtoCommunicateViaText = chkEEViaText.Checked
                mboolAllowEEtoCommunicateViaEmail = chkEEviaEmail.Checked
                mboolbAllowEEtoCommunicateViaUsageInformation = chkViaUsageInfo.Checked
                ' bOwnsCreditCard is shown as three states by list position: DBNull selects index
                ' 0, True index 1 and False index 2. The combo items must keep that order. When
                ' the mirror combo exists, it and cmbOwnsCreditCard get the same index.
                If (IsDBNull(mdsCustomer.Tables(0).Rows(0).Item("bOwnsCreditCard")) = True) Then
                    If OwnsCreditCardCombo.Length > 0 Then
                        CType(Me.OwnsCreditCardCombo(0), ComboBox).SelectedIndex = 0
                        Me.cmbOwnsCreditCard.SelectedIndex = 0
                    Else
                        Me.cmbOwnsCreditCard.SelectedIndex = 0
                    End If
                Else
                    If (System.Convert.ToBoolean(mdsCustomer.Tables(0).Rows(0).Item("bOwnsCreditCard")) = True) Then
                        If OwnsCreditCardCombo.Length > 0 Then
                            CType(Me.OwnsCreditCardCombo(0), ComboBox).SelectedIndex = 1
                            Me.cmbOwnsCreditCard.SelectedIndex = 1
                        Else
                            Me.cmbOwnsCreditCard.SelectedIndex = 1
                        End If
                    Else
                        If OwnsCreditCardCombo.Length > 0 Then
                            CType(Me.OwnsCreditCardCombo(0), ComboBox).SelectedIndex = 2
                            Me.cmbOwnsCreditCard.SelectedIndex = 2
                        Else
                            Me.cmbOwnsCreditCard.SelectedIndex = 2
                        End If
                    End If
                End If
                ' For process 13 the existing-customer lookup goes through oWS.ExistingCustomer.
                ' Any row in tblConnection ticks and locks the check box and shows that first
                ' row's PhoneNumber, with DBNull shown as empty. No rows unticks and unlocks it. A
                ' Nothing result leaves the controls as they were. This branch does not update the
                ' mirror controls.
                If intEBusinessProcessID = 13 Then
                    dsExistingCustomer = oWS.ExistingCustomer(intEBusinessProcessID, iCustomerID, cSession.DealerCode)
                    If Not dsExistingCustomer Is Nothing Then
                        If dsExistingCustomer.Tables("tblConnection").Rows.Count > 0 Then
                            chkExistingCustomer.Checked = True
                            chkExistingCustomer.Enabled = False
                            txtExistingPhone.Text = IIf(IsDBNull(dsExistingCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", dsExistingCustomer.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                        Else
                            chkExistingCustomer.Checked = False
                            chkExistingCustomer.Enabled = True
                            txtExistingPhone.Text = ""
                        End If
                    End If
                End If
                ' If EE_EBUSINESS_PROCESS_ID equals 13, both lookups run and this one writes last,
                ' so its result wins.
                If intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                    ' The result is held as Object, so the .Tables access below is late bound and
                    ' resolved only at run time.
                    dsExistingCustomerToTheNetwork = oWS.ExistingCustomerToTheNetwork(EE_NETWORK_ID, iCustomerID, cSession.DealerCode)
                    If Not dsExistingCustomerToTheNetwork Is Nothing Then
                        If dsExistingCustomerToTheNetwork.Tables("tblConnection").Rows.Count > 0 Then
                            chkExistingCustomer.Checked = True
                            chkExistingCustomer.Enabled = False
                            txtExistingPhone.Text = IIf(IsDBNull(dsExistingCustomerToTheNetwork.Tables("tblConnection").Rows(0).Item("PhoneNumber")), "", dsExistingCustomerToTheNetwork.Tables("tblConnection").Rows(0).Item("PhoneNumber"))
                            ' The first mirror check box and phone box copy the main controls'
                            ' Checked, Enabled and Text values, so both sets show the same state.
                            If ExistingCustomerchk.Length > 0 Then
                                CType(Me.ExistingCustomerchk(0), CheckBox).Checked = chkExistingCustomer.Checked
                                CType(Me.ExistingCustomerchk(0), CheckBox).Enabled = chkExistingCustomer.Enabled
                            End If
                            If ExistingPhonetxt.Length > 0 Then
                                CType(Me.ExistingPhonetxt(0), TextBox).Text = txtExistingPhone.Text
                            End If
                        Else
                            chkExistingCustomer.Checked = False
                            chkExistingCustomer.Enabled = True
                            txtExistingPhone.Text = ""
                            If ExistingCustomerchk.Length > 0 Then
                                CType(Me.ExistingCustomerchk(0), CheckBox).Checked = chkExistingCustomer.Checked
                                CType(Me.ExistingCustomerchk(0), CheckBox).Enabled = chkExistingCustomer.Enabled
                            End If
                            If ExistingPhonetxt.Length > 0 Then
                                CType(Me.ExistingPhonetxt(0), TextBox).Text = txtExistingPhone.Text
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the four bank-info strings from the first tblCompany row into fields. A missing or
    ''' empty table returns early and leaves the old values in place. A Nothing CompanyData throws,
    ''' and the exception is reported through the message box.
    ''' </summary>
    Sub GetCompanyInfo()
        Dim dr As DataRow
        Try
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                Return
            End If
            If cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                Return
            End If
            dr = cSession.CompanyData.Tables("tblCompany").Rows(0)

            ' Concatenating "" turns a DBNull column into an empty string, so each field ends up a
            ' string and never DBNull.
            msBankServiceAddress = CStr(dr("BankInfoServiceAddress") & "")
            msBankSystemIdentifier = CStr(dr("BankInfoSystemIdentifier") & "")
            msBankAccountCode = CStr(dr("BankInfoAccountCode") & "")
            msBankLicenceNumber = CStr(dr("BankInfoLicenceNumber") & "")


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the bank and postcode service settings from the first tblCompany row. If CompanyData
    ''' is Nothing, nothing changes at all. If the table is missing or has no rows, every automation
    ''' flag is switched off on both this control and UcAddressPanel1, while the string fields keep
    ''' their old values. It sets the same four bank strings as GetCompanyInfo.
    ''' </summary>
    Private Sub GetCompanyInfoforpostcode()
        Dim dr As DataRow

        Try
            If Not cSession.CompanyData Is Nothing Then

                If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                    mbUseBankInfoAutomation = False
                    mbUsePostCodeAutomation = False
                    mbUsePostCodeInternationalAutomation = False
                    UcAddressPanel1.mbUsePostCodeAutomation = False
                    UcAddressPanel1.mbUsePostCodeAutomationInternational = False

                    Return
                End If
                If cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                    mbUseBankInfoAutomation = False
                    mbUsePostCodeAutomation = False
                    mbUsePostCodeInternationalAutomation = False
                    UcAddressPanel1.mbUsePostCodeAutomation = False
                    UcAddressPanel1.mbUsePostCodeAutomationInternational = False
                    Return
                End If
                dr = cSession.CompanyData.Tables("tblCompany").Rows(0)
                ' A DBNull flag becomes 0 and so False; any non-zero value becomes True. IIf
                ' evaluates both arms, which is harmless here because reading the column cannot
                ' fail once the row exists.
                mbUseBankInfoAutomation = CType(IIf(IsDBNull(dr("UseBankInfoAutomation")) = True, 0, dr("UseBankInfoAutomation")), Boolean)
                mbUsePostCodeAutomation = CType(IIf(IsDBNull(dr("UsePostCodeAutomation")) = True, 0, dr("UsePostCodeAutomation")), Boolean)
                mbUsePostCodeInternationalAutomation = CType(IIf(IsDBNull(dr("UsePostCodeInternationalAutomation")) = True, 0, dr("UsePostCodeInternationalAutomation")), Boolean)
                msPostCodeServiceAddress = CStr(dr("PostCodeServiceAddress") & "")
                msPostCodeSystemIdentifier = CStr(dr("PostCodeSystemIdentifier") & "")
                msPostCodeAccountCode = CStr(dr("PostCodeAccountCode") & "")
                msPostCodeLicenceNumber = CStr(dr("PostCodeLicenceNumber") & "")
                msPostCodeInternationalServiceAddress = CStr(dr("PostCodeInternationalServiceAddress") & "")
                msPostCodeInternationalSystemIdentifier = CStr(dr("PostCodeInternationalSystemIdentifier") & "")
                msPostCodeInternationalAccountCode = CStr(dr("PostCodeInternationalAccountCode") & "")
                msPostCodeInternationalLicenceNumber = CStr(dr("PostCodeInternationalLicenceNumber") & "")

                msBankServiceAddress = CStr(dr("BankInfoServiceAddress") & "")
                msBankSystemIdentifier = CStr(dr("BankInfoSystemIdentifier") & "")
                msBankAccountCode = CStr(dr("BankInfoAccountCode") & "")
                msBankLicenceNumber = CStr(dr("BankInfoLicenceNumber") & "")

                'address
                UcAddressPanel1.mbUsePostCodeAutomation = mbUsePostCodeAutomation
                ' The address panel receives plain assigned values. Later changes to this
                ' control's fields do not reach the panel until this method runs again.
                UcAddressPanel1.mbUsePostCodeAutomationInternational = mbUsePostCodeInternationalAutomation
                UcAddressPanel1.msPostCodeAccountCode = msPostCodeAccountCode
                UcAddressPanel1.msPostCodeLicenceNumber = msPostCodeLicenceNumber
                UcAddressPanel1.msPostCodeServiceAddress = msPostCodeServiceAddress
                UcAddressPanel1.msPostCodeSystemIdentifier = msPostCodeSystemIdentifier
                UcAddressPanel1.msPostCodeInternationalAccountCode = msPostCodeInternationalAccountCode
                UcAddressPanel1.msPostCodeInternationalLicenceNumber = msPostCodeInternationalLicenceNumber
                UcAddressPanel1.msPostCodeInternationalServiceAddress = msPostCodeInternationalServiceAddress
                UcAddressPanel1.msPostCodeInternationalSystemIdentifier = msPostCodeInternationalSystemIdentifier

            End If
        Catch ex As Exception
            ' An exception partway through can leave the address panel with only some settings
            ' copied.
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Sub

End Class
