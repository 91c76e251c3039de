' Shows or hides the mandatory markers and input panels for customer fields, and validates a
' customer before a credit check. DispayMandetoryLabels maps iNetworkID to enumNetwork, then
' handles one field ID per call. Outside frmSaleConectionWizardNEW, the networks set from ID 5 and
' EE_NETWORK_ID force many fields to mandatory and reveal the address tab. AddAddressTabpage and
' AddBankTabpage insert their tab page once and hide its child controls, so callers then reveal
' only what they need. ValidateCustomerBeforeCreditCheck gathers every missing item into one
' message and checks bank details only when that list is empty.
Imports Calritro.View.Common

Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

#Region "Delcarations and Paramaters"

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses;
    ''' the validation below reads several of these controls directly.
    ''' </summary>
    Public WithEvents cmbEmploymentStatus As System.Windows.Forms.ComboBox
    Public WithEvents txtYearsEmp As System.Windows.Forms.TextBox
    Public WithEvents txtMonthsEmp As System.Windows.Forms.TextBox
    Public WithEvents pnlPhone As System.Windows.Forms.Panel
    Public WithEvents pnlNetworkReference As System.Windows.Forms.Panel
    ''' <summary>
    ''' When checked under process 13 or the EE process, the validation skips the current-address
    ''' duration and address-history checks, but it then requires txtExistingPhone.
    ''' </summary>
    Public WithEvents chkExistingCustomer As System.Windows.Forms.CheckBox
    Public WithEvents txtExistingPhone As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The validation treats index 0 of this combo as no answer, but only while ShowOwnsCreditCard
    ''' is set.
    ''' </summary>
    Public WithEvents cmbOwnsCreditCard As System.Windows.Forms.ComboBox

#End Region

#Region " Display Mandetory Field Labels as per the Ebusiness functionality "
    ''' <summary>
    ''' Called once per field ID; bEnable says whether that field is mandatory, and b2BFieldOmmit
    ''' hides the label for the fields that test it. Labels follow bEnable both ways, but most
    ''' panels are only ever shown here, so a panel shown by an earlier True stays visible unless a
    ''' branch hides it explicitly. Because bEnable is ByVal, forcing it to True affects only this
    ''' call.
    ''' </summary>
    Public Sub DispayMandetoryLabels(ByVal bEnable As Boolean, ByVal iFieldId As Integer, ByVal b2BFieldOmmit As Boolean)
        ' If iNetworkID matches none of these three, enumNetwork keeps the value it had before the
        ' call.
        If iNetworkID = 5 Then ''''''''T-Mobile
            enumNetwork = eNetwork.TMobile
        ElseIf iNetworkID = 1 Then
            enumNetwork = eNetwork.Vodafone
        ElseIf iNetworkID = EE_NETWORK_ID Then
            enumNetwork = eNetwork.EE
        End If

        Select Case iFieldId
            Case FieldsAndValidations.enumVF_FieldId.Title
                ' Outside frmSaleConectionWizardNEW, the networks from ID 5 and EE_NETWORK_ID make
                ' the field mandatory whatever the caller passed; the same override recurs for
                ' LastName, DOB, Duration, ResidentialStatus, EmploymentStatus, Postcode and
                ' AddressLine4.
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                End If
                Label1.Visible = bEnable
                ' Only shows the panel; a False leaves it as it was.
                If bEnable Then Panel2.Visible = bEnable
            Case FieldsAndValidations.enumVF_FieldId.LastName
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                End If
                Label64.Visible = bEnable
                If bEnable Then Panel3.Visible = bEnable
            Case FieldsAndValidations.enumVF_FieldId.Phone
                ' While bMobilePhoneEmailMandetory is set, the phone label is hidden regardless of
                ' bEnable and pnlPhone is left untouched.
                If Not bMobilePhoneEmailMandetory Then
                    lblPhoneMandetory.Visible = bEnable
                    If bEnable Then
                        pnlPhone.Visible = bEnable
                    ElseIf Me.ParentForm.Name <> "frmSaleConectionWizardNEW" AndAlso _
                    (enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE) Then
                        ' With the forcing networks outside the NEW wizard, a non-mandatory phone
                        ' hides the whole panel, not just its label.
                        pnlPhone.Visible = False
                    End If
                Else
                    lblPhoneMandetory.Visible = False
                End If
            Case FieldsAndValidations.enumVF_FieldId.NetworkReference
            Case FieldsAndValidations.enumVF_FieldId.mail
                If Not bMobilePhoneEmailMandetory Then
                    lblEmailMandetory.Visible = bEnable
                    If bEnable Then pnlEmail.Visible = bEnable

                    ' Same rule as the phone: for the forcing networks outside
                    ' frmSaleConectionWizardNEW, a non-mandatory email hides pnlEmail.
                    If (enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE) AndAlso Not bEnable Then
                        If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                            pnlEmail.Visible = bEnable
                        End If
                    End If
                Else
                    lblEmailMandetory.Visible = False
                End If
            Case FieldsAndValidations.enumVF_FieldId.Gender
                ' b2BFieldOmmit hides only the label; pnlGender keeps its current visibility.
                If b2BFieldOmmit Then
                    lblSexMandetory.Visible = False
                Else
                    lblSexMandetory.Visible = bEnable
                    If bEnable Then
                        pnlGender.Visible = bEnable
                    Else
                        If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then

                        End If
                    End If
                End If
            Case FieldsAndValidations.enumVF_FieldId.DOB
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                End If
                lblDOBMandetory.Visible = bEnable
                If bEnable Then pnlDOB.Visible = True
            Case FieldsAndValidations.enumVF_FieldId.Duration
                If b2BFieldOmmit Then
                    lblDurationMandetory.Visible = False
                Else
                    If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                        If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                    End If
                    lblDurationMandetory.Visible = bEnable
                    If bEnable Then pnlDurationEmployer.Visible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.ResidentialStatus
                If b2BFieldOmmit Then
                    lblResidentialStatus.Visible = False
                Else
                    If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                        If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                    End If
                    lblResidentialStatus.Visible = bEnable
                    If bEnable Then pnlResidentialStatus.Visible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.CreditCard
            Case FieldsAndValidations.enumVF_FieldId.NumberOfDependants
            Case FieldsAndValidations.enumVF_FieldId.MaritialStatus
                ' A non-mandatory marital status hides its panel only for the forcing networks
                ' outside the NEW wizard; elsewhere the panel is left as it was.
                If b2BFieldOmmit Then
                    lblMarialStatus.Visible = False
                Else
                    lblMarialStatus.Visible = bEnable
                    If bEnable Then
                        pnlMaritialStatus.Visible = True
                    Else
                        If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then
                            If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                                pnlMaritialStatus.Visible = bEnable
                            End If
                        End If
                    End If
                End If

            ' TimeWithAddress ignores bEnable: it shows the residential status label and panel for
            ' the forcing networks outside the NEW wizard and otherwise changes nothing.
            Case FieldsAndValidations.enumVF_FieldId.TimeWithAddress
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then
                        lblResidentialStatus.Visible = True
                        pnlResidentialStatus.Visible = True
                    End If
                End If
            Case FieldsAndValidations.enumVF_FieldId.EmploymentType
                If b2BFieldOmmit Then
                    lblEMPType.Visible = False
                Else
                    ' For employment type the network override hides the panel when bEnable is
                    ' False; it does not force the field to mandatory.
                    If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    End If
                    lblEMPType.Visible = bEnable
                    If bEnable Then
                        pnlEmploymentType.Visible = bEnable
                    Else
                        If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                            If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then
                                pnlEmploymentType.Visible = bEnable
                            End If
                        End If
                    End If
                End If
            Case FieldsAndValidations.enumVF_FieldId.EmploymentStatus
                If b2BFieldOmmit Then
                    lblEMPStatus.Visible = False
                Else
                    If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                        If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                    End If
                    lblEMPStatus.Visible = bEnable
                    If bEnable Then pnlEmploymentStatus.Visible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.ECOM_Sales_Reps
            Case FieldsAndValidations.enumVF_FieldId.Source
                lblSourceMan.Visible = bEnable
                If bEnable Then pnlSource.Visible = bEnable
            Case FieldsAndValidations.enumVF_FieldId.Postcode
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                End If
                ' The address-field labels and visibility setters belong to the nested
                ' UcAddressPanel1.
                UcAddressPanel1.lblPostCodeMandatory.Visible = bEnable
                If bEnable Then
                    ' AddAddressTabpage must run before PostCodeVisible is set, because the first
                    ' insertion hides every control in the address flow panel and would undo any
                    ' visibility set earlier.
                    Me.AddAddressTabpage()
                    UcAddressPanel1.PostCodeVisible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.AddressLine1
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                End If
                UcAddressPanel1.lblAddressLine1Mandatory.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.AddressLine1Visible = bEnable
                End If
            ' AddressLine2, AddressLine3, City, CountyState and Country follow bEnable as passed,
            ' with no network override.
            Case FieldsAndValidations.enumVF_FieldId.AddressLine2

                UcAddressPanel1.lblAddressLine2Mandatory.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.AddressLine2Visible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.AddressLine3
                UcAddressPanel1.lblAddressLine3Mandatory.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.AddressLine3Visible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.AddressLine4
                If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
                    If enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE Then bEnable = True
                End If
                UcAddressPanel1.lblAddressLine4Mandatory.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.AddressLine4Visible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.City
                UcAddressPanel1.lblCity.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.CityVisible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.CountyState
                UcAddressPanel1.lblCountyStateMandatory.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.CountyStateVisible = bEnable
                End If
            Case FieldsAndValidations.enumVF_FieldId.Country
                UcAddressPanel1.lblCountryMandatory.Visible = bEnable
                If bEnable Then
                    Me.AddAddressTabpage()
                    UcAddressPanel1.CountryVisible = bEnable
                End If
        End Select

        ' Runs after every field ID. For the forcing networks outside the NEW wizard, each call
        ' therefore hides pnlNetworkReference and reveals the address tab and the
        ' time-with-address field, whichever field was passed.
        If Me.ParentForm.Name <> "frmSaleConectionWizardNEW" Then
            If (enumNetwork = eNetwork.TMobile Or enumNetwork = eNetwork.EE) Then
                pnlNetworkReference.Visible = False
                Me.AddAddressTabpage()
                UcAddressPanel1.TimeWithAddressVisible = True
                lblDurationWithBank.Visible = True
            End If
        End If
    End Sub
#End Region

#Region " Add address tab page "
    ''' <summary>
    ''' The Contains check makes repeated calls harmless. Only the first insertion, at index 0 so
    ''' the address tab comes first, hides the address panel's controls; later calls leave their
    ''' visibility alone.
    ''' </summary>
    Public Sub AddAddressTabpage()
        If Not Me.TabControl1.TabPages.Contains(Me.tpAddressDetails) Then
            Me.TabControl1.TabPages.Insert(0, Me.tpAddressDetails)
            For Each Ctrl As Control In UcAddressPanel1.FlowLayoutPanel1.Controls
                Ctrl.Visible = False
            Next

        End If
    End Sub
#End Region

#Region " Add bank tab page "
    ''' <summary>
    ''' The bank page goes at index 1 when any page already exists and at index 0 otherwise. Like
    ''' the address page, its grpBank controls are hidden only on first insertion, so callers must
    ''' reveal the bank fields they want afterwards.
    ''' </summary>
    Public Sub AddBankTabpage()
        If Not Me.TabControl1.TabPages.Contains(Me.tpBankDetails) Then
            If TabControl1.TabPages.Count > 0 Then
                Me.TabControl1.TabPages.Insert(1, Me.tpBankDetails)
            Else
                Me.TabControl1.TabPages.Insert(0, Me.tpBankDetails)
            End If

            For Each Ctrl As Control In grpBank.Controls
                Ctrl.Visible = False
            Next

        End If
    End Sub
#End Region

#Region " Validate customer before credit check "
    ''' <summary>
    ''' Returns False after showing a message when anything is missing. connectionType 3 skips the
    ''' age, residential, employment, credit card, duration and address-history checks and the bank
    ''' check; bPrePay True skips only the bank check.
    ''' </summary>
    Public Function ValidateCustomerBeforeCreditCheck(ByVal bPrePay As Boolean, Optional ByVal connectionType As Integer = 0) As Boolean
        ' The checks below read fields such as mCurrentPostCode and
        ' mintTotalMonthsatCurrentAddress after these two calls, so the calls must stay ahead of
        ' them.
        SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
        GetCustomerdetails()
        Dim sMessage As String = ""
        Dim strEmpStatus As String

        ' A missing customer stops at once with its own message, before any field is checked.
        If iCustomerID = 0 Then
            MsgBox("Please select customer.")
            Return False
        End If
        If Me.txtFirstName.Text = "" Then
            sMessage = sMessage & vbNewLine & "Customer’s fisrt name"
        End If
        If Me.txtLastName.Text = "" Then
            sMessage = sMessage & vbNewLine & "Customer’s last name"
        End If
        ' Example: a birth date exactly 18 years before today is not later than the cutoff and
        ' passes; a birth date one day later fails.
        If Not connectionType = 3 Then
            ' The cutoff is the date exactly 18 calendar years ago, so leap days are counted.
            If Me.dtpBirthDate.Value.Date > Today.AddYears(-18) Then
                sMessage = sMessage & vbNewLine & "Customer’s age should be over 18"
            End If
        End If
        If Not connectionType = 3 Then
            If mintResidentialStatusID = 0 Then
                sMessage = sMessage & vbNewLine & "Residential status"
            End If
            If mintEmploymentStatusID = 0 Then
                sMessage = sMessage & vbNewLine & "Employment status"
            End If
        End If
        If Me.mCurrentPostCode = "" Then
            sMessage = sMessage & vbNewLine & "Postcode"
        End If
        If Me.mCurrentAddressLine4 = "" Then
            sMessage = sMessage & vbNewLine & "Street Name"
        End If
        ' An existing customer under process 13 or the EE process skips the duration check.
        If intEBusinessProcessID = 13 AndAlso chkExistingCustomer.Checked Then
        ElseIf intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID AndAlso chkExistingCustomer.Checked Then
        ElseIf mCurrentFrom < 1 Then
            ' An mCurrentFrom below 1 counts as a missing duration.
            If Not connectionType = 3 Then
                sMessage = sMessage & vbNewLine & "Duration at current address"
            End If
        End If

        strEmpStatus = cmbEmploymentStatus.Text
        If Not connectionType = 3 Then
            ' Only these five status texts need an employer duration. It counts as missing only
            ' when both the years and the months are empty, so either one is enough. Any other
            ' status text, including an empty one, skips the check.
            Select Case strEmpStatus
                Case "Full Time"
                    If txtYearsEmp.Text.Trim = "" AndAlso txtMonthsEmp.Text = "" Then
                        sMessage = sMessage & vbNewLine & "Time duration with the employer"
                    End If
                Case "Long Term"
                    If txtYearsEmp.Text.Trim = "" AndAlso txtMonthsEmp.Text = "" Then
                        sMessage = sMessage & vbNewLine & "Time duration with the employer"
                    End If
                Case "SelfEmpl"
                    If txtYearsEmp.Text.Trim = "" AndAlso txtMonthsEmp.Text = "" Then
                        sMessage = sMessage & vbNewLine & "Time duration with the employer"
                    End If
                Case "PartTime"
                    If txtYearsEmp.Text.Trim = "" AndAlso txtMonthsEmp.Text = "" Then
                        sMessage = sMessage & vbNewLine & "Time duration with the employer"
                    End If
                Case "ShortTerm"
                    If txtYearsEmp.Text.Trim = "" AndAlso txtMonthsEmp.Text = "" Then
                        sMessage = sMessage & vbNewLine & "Time duration with the employer"
                    End If
            End Select
        End If

        If Not connectionType = 3 Then
            If Me.cmbOwnsCreditCard.SelectedIndex = 0 AndAlso ShowOwnsCreditCard Then
                sMessage = sMessage & vbNewLine & "Owns cred"
            End If
        End If
        If intEBusinessProcessID = 13 AndAlso chkExistingCustomer.Checked Then
        ElseIf intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID AndAlso chkExistingCustomer.Checked Then
        Else
            If Not connectionType = 3 Then
                If Me.mintTotalMonthsatCurrentAddress < 36 Then
                    If Not Me.mboolPreviuosAddressOverSeas Then
                        If mintTotalMonthsatCurrentAddress + mintTotalMonthsatPreviousAddress < 36 Then
                            If Me.mPreviousPostCode = "" Or Me.mPreviousAddressLine4 = "" Then
                                sMessage = sMessage & vbNewLine & "Period of occupancy in the current address is less than 36 months, Please enter the previous address"
                            Else
                                If Not mboolPreviousPreviousAddressOverSeas AndAlso Not intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                                    If mPreviousPreviousPostCode = "" Or mPreviousPreviousAddressLine4 = "" Then
                                        sMessage = sMessage & vbNewLine & "Period of occupancy in both current and previous addresses are less than 36 months, Please enter the Older address"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Applies to every process and connection type, including the existing-customer cases
        ' exempted above.
        If chkExistingCustomer.Checked AndAlso txtExistingPhone.Text = "" Then
            sMessage = sMessage & vbNewLine & "Customer’s existing mobile"
        End If
        ' All missing items appear together in one box. The method then switches
        ' tcConnectionWizard to tab index 4 and returns before the bank check.
        If Not sMessage = "" Then
            MsgBox("Please enter following details for the customer: " & vbNewLine & sMessage & ".", MsgBoxStyle.Information, sApplicationName)
            Me.tcConnectionWizard.SelectedIndex = 4
            Return False
        End If
        ' Bank details are checked only for non-prepay sales with optDirectDebit at index 0, and
        ' never for connection type 3, the frmSaleConnectionWizardEE form or the EE process.
        If Not bPrePay Then
            If Me.optDirectDebit.SelectedIndex = 0 Then
                If Not connectionType = 3 Then
                    If Not Me.ParentForm.Name = "frmSaleConnectionWizardEE" Then
                        If Not intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                            If Me.txtbankSortCode.Text = "" Or Me.txtAccountHolderName.Text = "" Or Me.txtYearsBank.Text = "" And Me.txtMonthsBank.Text = "" Or Me.txtBankAccountNumber.Text = "" Then
                                MsgBox("Please fill all the bank details.", MsgBoxStyle.Information, sApplicationName)
                                ' Focus goes to the sort code field whichever bank field was
                                ' empty.
                                Me.txtbankSortCode.Focus()
                                Return False
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Reached only when no message was shown, either because nothing was missing or because
        ' the bank check did not apply.
        Return True
    End Function
#End Region
End Class
