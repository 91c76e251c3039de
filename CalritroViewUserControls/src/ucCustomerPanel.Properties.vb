' Exposes the customer panel's controls as properties, so the connection wizards can fill and read
' the customer's details and choose which fields show. Text properties pass straight through to
' the panel's boxes and combos, or to those of the embedded address panel. The ID properties
' convert between a combo's SelectedValue and text. Visibility flags for the panel's own controls
' go through the shared mHidden map, while the address flags delegate to the address panel. The
' bank tab is shown or hidden by taking its page out of the tab control and putting it back.
Imports Calritro.View.Common

''' <summary>
''' The customer panel's properties as the connection wizards set and read them in code and in their
''' designers: the field values, which fields show (Hide*, *Visible) and the customer it holds.
''' </summary>
Partial Public Class ucCustomerPanel

    ''' <summary>
    ''' Remembers the hide state that each Hide* or *Visible setter asked for, keyed by control.
    ''' Control.Visible cannot serve as the getter: in Windows Forms it reports False while the
    ''' panel or any parent is not shown. A designer or wizard reading HideTitle before the form
    ''' opens would then get True for every field. Only controls passed to SetHidden have entries.
    ''' </summary>
    Private ReadOnly mHidden As New Dictionary(Of Control, Boolean)

    Private Function IsHidden(ByVal oControl As Control) As Boolean
        ' A control never passed to SetHidden has no entry and reads as not hidden, whatever the
        ' control's own Visible is. So every Hide* property starts False and every *Visible
        ' property backed here starts True.
        Return mHidden.ContainsKey(oControl) AndAlso mHidden(oControl)
    End Function

    Private Sub SetHidden(ByVal oControl As Control, ByVal bHide As Boolean)
        ' The map is written before the control, and this is the value the getters return. The
        ' indexer overwrites an existing entry rather than adding a second, so repeated calls keep
        ' one entry per control.
        mHidden(oControl) = bHide
        oControl.Visible = Not bHide
    End Sub

    ''' <summary>
    ''' The text properties below pass the box's Text through unchanged, without trimming or checks.
    ''' Blank or spaced values are caught only by validation such as
    ''' ValidateCustomerMandatoryFieldsMVNO, which trims before comparing with "".
    ''' </summary>
    Public Property FirstName() As String
        Get
            Return txtFirstName.Text
        End Get
        Set(ByVal value As String)
            txtFirstName.Text = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return txtLastName.Text
        End Get
        Set(ByVal value As String)
            txtLastName.Text = value
        End Set
    End Property

    Public Property Email() As String
        Get
            ' The e-mail address is held in the second communication box, txtComunicationType2.
            Return txtComunicationType2.Text
        End Get
        Set(ByVal value As String)
            txtComunicationType2.Text = value
        End Set
    End Property

    Public Property PhoneNo() As String
        Get
            Return txtPhone.Text
        End Get
        Set(ByVal value As String)
            txtPhone.Text = value
        End Set
    End Property

    Public Property NetworkReferenceNo() As String
        Get
            Return txtNetworkReferenceNo.Text
        End Get
        Set(ByVal value As String)
            txtNetworkReferenceNo.Text = value
        End Set
    End Property

    Public Property ExistingPhoneNumber() As String
        Get
            Return txtExistingPhone.Text
        End Get
        Set(ByVal value As String)
            txtExistingPhone.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The bank properties reach the boxes on tpBankDetails even while HideAddressBankTab has
    ''' removed that page, so values can still be set or read with the tab hidden.
    ''' </summary>
    Public Property BankSortCode() As String
        Get
            Return txtbankSortCode.Text
        End Get
        Set(ByVal value As String)
            txtbankSortCode.Text = value
        End Set
    End Property

    Public Property BankAccountNumber() As String
        Get
            Return txtBankAccountNumber.Text
        End Get
        Set(ByVal value As String)
            txtBankAccountNumber.Text = value
        End Set
    End Property

    Public Property BankName() As String
        Get
            Return txtBankName.Text
        End Get
        Set(ByVal value As String)
            txtBankName.Text = value
        End Set
    End Property

    Public Property AccountHolderName() As String
        Get
            Return txtAccountHolderName.Text
        End Get
        Set(ByVal value As String)
            txtAccountHolderName.Text = value
        End Set
    End Property

    Public Property YearsBank() As String
        Get
            Return txtYearsBank.Text
        End Get
        Set(ByVal value As String)
            txtYearsBank.Text = value
        End Set
    End Property

    Public Property MonthsBank() As String
        Get
            Return txtMonthsBank.Text
        End Get
        Set(ByVal value As String)
            txtMonthsBank.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The time-at-address boxes belong to the embedded address panel and are plain text, so "" and
    ''' non-numbers pass through. The MVNO validation counts the time as given when either the years
    ''' or the months box is non-blank.
    ''' </summary>
    Public Property YearsAtAddress() As String
        Get
            Return UcAddressPanel1.txtyearsAddress.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtyearsAddress.Text = value
        End Set
    End Property

    Public Property MonthsAtAddress() As String
        Get
            Return UcAddressPanel1.txtMonthsAddress.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtMonthsAddress.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Title, CountryText, EmploymentTypeText and OwnsCreditCard read and write the combo's
    ''' displayed text, not its selected ID. For country and employment type, the ID forms are
    ''' Country and EmploymentType below.
    ''' </summary>
    Public Property Title() As String
        Get
            Return cboTitle.Text
        End Get
        Set(ByVal value As String)
            cboTitle.Text = value
        End Set
    End Property

    Public Property CountryText() As String
        Get
            Return UcAddressPanel1.cboCountry.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.cboCountry.Text = value
        End Set
    End Property

    Public Property EmploymentTypeText() As String
        Get
            Return cmbEmploymentType.Text
        End Get
        Set(ByVal value As String)
            cmbEmploymentType.Text = value
        End Set
    End Property

    Public Property OwnsCreditCard() As String
        Get
            Return cmbOwnsCreditCard.Text
        End Get
        Set(ByVal value As String)
            cmbOwnsCreditCard.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The ID chosen in the combo, as text ("0" for none); it is set once the combo has its list.
    ''' </summary>
    Public Property Country() As String
        Get
            ' SelectedValue is Nothing when no item is chosen, and If(…, 0) turns that into 0, so
            ' an empty combo reads "0". A chosen item whose value is 12 reads "12".
            Return CStr(If(UcAddressPanel1.cboCountry.SelectedValue, 0))
        End Get
        Set(ByVal value As String)
            ' The guard skips the assignment while the combo has no ValueMember, that is, before
            ' its list is bound, so a value set too early is dropped, not kept. Val reads the
            ' leading number: "12" and "12 " give 12, "" and "abc" give 0, and CInt passes it on
            ' as an Integer.
            If UcAddressPanel1.cboCountry.ValueMember <> "" Then UcAddressPanel1.cboCountry.SelectedValue = CInt(Val(value))
        End Set
    End Property

    Public Property MaritialStatus() As String
        Get
            ' MaritialStatus, EmploymentStatus, EmploymentType and ResidentialStatus follow the
            ' same pattern as Country: "0" when nothing is chosen, and writes ignored until the
            ' combo is bound. The MVNO validation treats a value of 0 from Val as a missing field.
            Return CStr(If(cmbMaritalStatus.SelectedValue, 0))
        End Get
        Set(ByVal value As String)
            If cmbMaritalStatus.ValueMember <> "" Then cmbMaritalStatus.SelectedValue = CInt(Val(value))
        End Set
    End Property

    Public Property EmploymentStatus() As String
        Get
            Return CStr(If(cmbEmploymentStatus.SelectedValue, 0))
        End Get
        Set(ByVal value As String)
            If cmbEmploymentStatus.ValueMember <> "" Then cmbEmploymentStatus.SelectedValue = CInt(Val(value))
        End Set
    End Property

    Public Property EmploymentType() As String
        Get
            Return CStr(If(cmbEmploymentType.SelectedValue, 0))
        End Get
        Set(ByVal value As String)
            If cmbEmploymentType.ValueMember <> "" Then cmbEmploymentType.SelectedValue = CInt(Val(value))
        End Set
    End Property

    Public Property ResidentialStatus() As String
        Get
            Return CStr(If(cmbResidentialStatus.SelectedValue, 0))
        End Get
        Set(ByVal value As String)
            If cmbResidentialStatus.ValueMember <> "" Then cmbResidentialStatus.SelectedValue = CInt(Val(value))
        End Set
    End Property

    ''' <summary>
    ''' Each Hide* property hides a whole panel through SetHidden and reads back exactly what was
    ''' set. HideTitle acts on Panel1, HideFirstName on Panel2 and HideSurname on Panel3.
    ''' </summary>
    Public Property HideTitle() As Boolean
        Get
            Return IsHidden(Panel1)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(Panel1, value)
        End Set
    End Property

    Public Property HideFirstName() As Boolean
        Get
            Return IsHidden(Panel2)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(Panel2, value)
        End Set
    End Property

    Public Property HideSurname() As Boolean
        Get
            Return IsHidden(Panel3)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(Panel3, value)
        End Set
    End Property

    Public Property HideEmail() As Boolean
        Get
            Return IsHidden(pnlEmail)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlEmail, value)
        End Set
    End Property

    Public Property HideGender() As Boolean
        Get
            Return IsHidden(pnlGender)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlGender, value)
        End Set
    End Property

    Public Property HideDOB() As Boolean
        Get
            Return IsHidden(pnlDOB)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlDOB, value)
        End Set
    End Property

    Public Property HideMaritialStatus() As Boolean
        Get
            Return IsHidden(pnlMaritialStatus)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlMaritialStatus, value)
        End Set
    End Property

    Public Property HideResidentialStatus() As Boolean
        Get
            Return IsHidden(pnlResidentialStatus)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlResidentialStatus, value)
        End Set
    End Property

    Public Property HideEmploymentType() As Boolean
        Get
            Return IsHidden(pnlEmploymentType)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlEmploymentType, value)
        End Set
    End Property

    Public Property HideEmploymentStatus() As Boolean
        Get
            Return IsHidden(pnlEmploymentStatus)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlEmploymentStatus, value)
        End Set
    End Property

    Public Property HideDurationWithEmployer() As Boolean
        Get
            Return IsHidden(pnlDurationEmployer)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlDurationEmployer, value)
        End Set
    End Property

    Public Property HidePhone() As Boolean
        Get
            Return IsHidden(pnlPhone)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlPhone, value)
        End Set
    End Property

    Public Property HideNetworkReference() As Boolean
        Get
            Return IsHidden(pnlNetworkReference)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlNetworkReference, value)
        End Set
    End Property

    Public Property HideSource() As Boolean
        Get
            Return IsHidden(pnlSource)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlSource, value)
        End Set
    End Property

    Public Property HideMarketingAllowed() As Boolean
        Get
            Return IsHidden(pnlMarketingAllowed)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlMarketingAllowed, value)
        End Set
    End Property

    Public Property HideCreditCard() As Boolean
        Get
            Return IsHidden(pnlOwnsCreditCard)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlOwnsCreditCard, value)
        End Set
    End Property

    Public Property HideExistingMobile() As Boolean
        Get
            Return IsHidden(pnlExistingMobile)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlExistingMobile, value)
        End Set
    End Property

    ''' <summary>
    ''' HideExistingCustomer and IsExistingCustomerVisible share one map entry for
    ''' chkExistingCustomer, with opposite meanings. After HideExistingCustomer = True,
    ''' IsExistingCustomerVisible reads False; setting IsExistingCustomerVisible = True then makes
    ''' HideExistingCustomer read False.
    ''' </summary>
    Public Property HideExistingCustomer() As Boolean
        Get
            Return IsHidden(chkExistingCustomer)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(chkExistingCustomer, value)
        End Set
    End Property

    Public Property HideBankSortCode() As Boolean
        Get
            Return IsHidden(pnlSortCode)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlSortCode, value)
        End Set
    End Property

    Public Property HideAccountNo() As Boolean
        Get
            Return IsHidden(pnlAccountNo)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlAccountNo, value)
        End Set
    End Property

    Public Property HideBankName() As Boolean
        Get
            Return IsHidden(pnlBankName)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlBankName, value)
        End Set
    End Property

    Public Property HideBranchName() As Boolean
        Get
            Return IsHidden(pnlBranchName)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlBranchName, value)
        End Set
    End Property

    Public Property HideHoldersName() As Boolean
        Get
            Return IsHidden(pnlHoldersName)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlHoldersName, value)
        End Set
    End Property

    Public Property HideDurationWithBank() As Boolean
        Get
            Return IsHidden(pnlDurationBank)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(pnlDurationBank, value)
        End Set
    End Property

    Public Property HideAddressMoreInfo() As Boolean
        Get
            Return IsHidden(lnkMore)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(lnkMore, value)
        End Set
    End Property

    ''' <summary>
    ''' The address *Visible properties forward to the address panel's own properties and keep no
    ''' entry in mHidden, so they read back whatever that panel reports.
    ''' </summary>
    Public Property AddressTypeVisible() As Boolean
        Get
            Return UcAddressPanel1.AddressTypeVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.AddressTypeVisible = value
        End Set
    End Property

    Public Property PostCodeVisible() As Boolean
        Get
            Return UcAddressPanel1.PostCodeVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.PostCodeVisible = value
        End Set
    End Property

    Public Property HouseNameVisible() As Boolean
        Get
            Return UcAddressPanel1.HouseNameVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.HouseNameVisible = value
        End Set
    End Property

    Public Property AddressLine1Visible() As Boolean
        Get
            Return UcAddressPanel1.AddressLine1Visible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.AddressLine1Visible = value
        End Set
    End Property

    Public Property AddressLine2Visible() As Boolean
        Get
            Return UcAddressPanel1.AddressLine2Visible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.AddressLine2Visible = value
        End Set
    End Property

    Public Property AddressLine3Visible() As Boolean
        Get
            Return UcAddressPanel1.AddressLine3Visible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.AddressLine3Visible = value
        End Set
    End Property

    Public Property AddressLine4Visible() As Boolean
        Get
            Return UcAddressPanel1.AddressLine4Visible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.AddressLine4Visible = value
        End Set
    End Property

    Public Property AddressLine5Visible() As Boolean
        Get
            Return UcAddressPanel1.AddressLine5Visible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.AddressLine5Visible = value
        End Set
    End Property

    Public Property CityVisible() As Boolean
        Get
            Return UcAddressPanel1.CityVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.CityVisible = value
        End Set
    End Property

    Public Property CountyStateVisible() As Boolean
        Get
            Return UcAddressPanel1.CountyStateVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.CountyStateVisible = value
        End Set
    End Property

    Public Property CountryVisible() As Boolean
        Get
            Return UcAddressPanel1.CountryVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.CountryVisible = value
        End Set
    End Property

    Public Property TimeWithAddressVisible() As Boolean
        Get
            Return UcAddressPanel1.TimeWithAddressVisible
        End Get
        Set(ByVal value As Boolean)
            UcAddressPanel1.TimeWithAddressVisible = value
        End Set
    End Property

    ''' <summary>
    ''' True hides the bank details tab, leaving the address.
    ''' </summary>
    Public Property HideAddressBankTab() As Boolean
        Get
            ' A TabPage's header cannot be hidden through its Visible property, so hiding means
            ' removing the page. The getter therefore reports hidden whenever tpBankDetails is not
            ' in the collection.
            Return Not TabControl1.TabPages.Contains(tpBankDetails)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Removing only detaches tpBankDetails; its boxes keep their text, and the bank
                ' properties above still read and write them while the tab is hidden.
                TabControl1.TabPages.Remove(tpBankDetails)
            ElseIf Not TabControl1.TabPages.Contains(tpBankDetails) Then
                ' The Contains check stops a repeated False from adding the page twice. Add
                ' appends, so after a hide and show the bank page sits last, after any pages that
                ' followed it before.
                TabControl1.TabPages.Add(tpBankDetails)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns dtpBirthDate.Value whether or not the picker's Checked box is ticked. The MVNO
    ''' validation tests Checked, not this value, to decide whether a birth date was given. Setting
    ''' a date outside the picker's MinDate to MaxDate range throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Property DOB() As Date
        Get
            Return dtpBirthDate.Value
        End Get
        Set(ByVal value As Date)
            dtpBirthDate.Value = value
        End Set
    End Property

    Public Property IsExistingCustomer() As Boolean
        Get
            Return chkExistingCustomer.Checked
        End Get
        Set(ByVal value As Boolean)
            chkExistingCustomer.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' This is the same map entry HideExistingCustomer uses, inverted on both read and write.
    ''' </summary>
    Public Property IsExistingCustomerVisible() As Boolean
        Get
            Return Not IsHidden(chkExistingCustomer)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(chkExistingCustomer, Not value)
        End Set
    End Property

    ''' <summary>
    ''' Enabling or disabling the check box is independent of its visibility and is not recorded in
    ''' mHidden.
    ''' </summary>
    Public Property EnableIsExistingCustomer() As Boolean
        Get
            Return chkExistingCustomer.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkExistingCustomer.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' True shows and False hides PnlMarketingPreferences, the inverse of the Hide* properties,
    ''' through the same map.
    ''' </summary>
    Public Property VisibleEEMarketingPreference() As Boolean
        Get
            Return Not IsHidden(PnlMarketingPreferences)
        End Get
        Set(ByVal value As Boolean)
            SetHidden(PnlMarketingPreferences, Not value)
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides the EE time-with-bank boxes.
    ''' </summary>
    Public Sub EEBankInfoVisibility(ByVal bVisible As Boolean)
        ' Records PnlEENewBankDuration's state in mHidden, inverted from bVisible, the same way
        ' VisibleEEMarketingPreference does.
        SetHidden(PnlEENewBankDuration, Not bVisible)
    End Sub

    ''' <summary>
    ''' The customer the panel holds (0 for a new one) and its search row.
    ''' </summary>
    Public Property CustomerID() As Integer
        Get
            ' CustomerID and CustomerRow are stored as given, with no check that the row belongs
            ' to the ID.
            Return iCustomerID
        End Get
        Set(ByVal value As Integer)
            iCustomerID = value
        End Set
    End Property

    Public Property CustomerRow() As DataRow
        Get
            Return drSaleCustomer
        End Get
        Set(ByVal value As DataRow)
            drSaleCustomer = value
        End Set
    End Property

    ''' <summary>
    ''' Has no setter, so a wizard can read whether the customer is new but cannot change it through
    ''' this property.
    ''' </summary>
    Public ReadOnly Property IsNewCustomer() As Boolean
        Get
            Return mboolNewCustomer
        End Get
    End Property

    ''' <summary>
    ''' Network holds an eNetwork value and iNetworkIDm a numeric ID in separate fields; setting one
    ''' does not change the other.
    ''' </summary>
    Public Property Network() As eNetwork
        Get
            Return enumNetwork
        End Get
        Set(ByVal value As eNetwork)
            enumNetwork = value
        End Set
    End Property

    ''' <summary>
    ''' The network ID DispayMandetoryLabels applies its network rules by.
    ''' </summary>
    Public Property iNetworkIDm() As Integer
        Get
            Return iNetworkID
        End Get
        Set(ByVal value As Integer)
            iNetworkID = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the address tab with the cursor in the post code.
    ''' </summary>
    Public Sub FocusPostCode()
        ' The post code box sits on tpAddressDetails, and a control on an unselected tab page is
        ' not visible and cannot take focus, so the page is selected first. If the page is not in
        ' the collection, the selection is skipped and the Focus call has no effect while the box
        ' cannot take focus.
        If TabControl1.TabPages.Contains(tpAddressDetails) Then TabControl1.SelectedTab = tpAddressDetails
        UcAddressPanel1.txtPostCode.Focus()
    End Sub

    ''' <summary>
    ''' Marks the fields EE requires as mandatory, the fields ValidateCustomerMandatoryFieldsEE checks;
    ''' the EE wizard calls it after the configured mandatory fields.
    ''' </summary>
    Public Sub SetCustomerMandatoryFieldsEE()
        ' Passes ten fields to DispayMandetoryLabels one at a time, in this order, each with True,
        ' and makes no call that would clear markers already set. Compared with
        ' SetCustomerMandatoryFieldsMVNO, this list adds Duration and CreditCard and leaves out
        ' Phone and EmploymentType.
        For Each eField As FieldsAndValidations.enumVF_FieldId In New FieldsAndValidations.enumVF_FieldId() {
                FieldsAndValidations.enumVF_FieldId.Title, FieldsAndValidations.enumVF_FieldId.LastName, FieldsAndValidations.enumVF_FieldId.DOB,
                FieldsAndValidations.enumVF_FieldId.Duration, FieldsAndValidations.enumVF_FieldId.ResidentialStatus, FieldsAndValidations.enumVF_FieldId.EmploymentStatus,
                FieldsAndValidations.enumVF_FieldId.Postcode, FieldsAndValidations.enumVF_FieldId.AddressLine4, FieldsAndValidations.enumVF_FieldId.TimeWithAddress,
                FieldsAndValidations.enumVF_FieldId.CreditCard}
            ' The arguments other than the field are the same for every field, so the only thing
            ' that varies from one call to the next is which label is marked.
            DispayMandetoryLabels(True, eField, False)
        Next
    End Sub

End Class
