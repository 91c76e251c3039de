Imports Calritro.View.Common

Partial Public Class ucCustomerPanel

    ''' <summary>
    ''' The network the panel's mandatory fields follow (DispayMandetoryLabels); the host forms set
    ''' it through Network.
    ''' </summary>
    Public Enum eNetwork
        None = 0
        SalesStar
        TMobile
        Vodafone
        EE
    End Enum

    ''' <summary>
    ''' GetNextReference's object type of a new customer's reference.
    ''' </summary>
    Private Enum eReference
        CustomerRef = 1
    End Enum

    ''' <summary>
    ''' tblAddress's owner and address type of a bank's address (UpdateBankAccountdetails).
    ''' </summary>
    Private Enum enumObjectTypeID
        Bank = 4
    End Enum

    Private Enum enumAddressType
        Bank = 4
    End Enum

    ''' <summary>
    ''' The permission VerifyUserRight checks a function for.
    ''' </summary>
    Private Enum enumSecurityContext
        View = 1
        Modify = 2
        Insert = 3
    End Enum

    ''' <summary>
    ''' The functions whose rights the panel checks.
    ''' </summary>
    Private Class Objects
        Public Enum enumObjects
            BankDetail = 1026
        End Enum
    End Class

    ''' <summary>
    ''' The address panel's post code, lines and town; the wizards fill them from a network's
    ''' address look-up (SetMultipleAddress).
    ''' </summary>
    Public Property PostCode() As String
        Get
            Return UcAddressPanel1.txtPostCode.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtPostCode.Text = value
        End Set
    End Property

    Public Property HouseName() As String
        Get
            Return UcAddressPanel1.txtHouseName.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtHouseName.Text = value
        End Set
    End Property

    Public Property AddressLine1() As String
        Get
            Return UcAddressPanel1.txtAddressLine1.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtAddressLine1.Text = value
        End Set
    End Property

    Public Property AddressLine2() As String
        Get
            Return UcAddressPanel1.txtAddressLine2.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtAddressLine2.Text = value
        End Set
    End Property

    Public Property AddressLine3() As String
        Get
            Return UcAddressPanel1.txtAddressLine3.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtAddressLine3.Text = value
        End Set
    End Property

    Public Property AddressLine4() As String
        Get
            Return UcAddressPanel1.txtAddressLine4.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtAddressLine4.Text = value
        End Set
    End Property

    Public Property City() As String
        Get
            Return UcAddressPanel1.txtCity.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtCity.Text = value
        End Set
    End Property

    Public Property State() As String
        Get
            Return UcAddressPanel1.txtState.Text
        End Get
        Set(ByVal value As String)
            UcAddressPanel1.txtState.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Whether the existing-customer question, the existing mobile number and the owns-credit-card
    ''' question count in the EE checks (ValidateCustomerMandatoryFieldsEE); all three start True.
    ''' </summary>
    Public Property ShowExistingCustomertoTheNetwork() As Boolean
        Get
            Return mShowExistingCustomertoTheNetwork
        End Get
        Set(ByVal value As Boolean)
            mShowExistingCustomertoTheNetwork = value
        End Set
    End Property

    Public Property ShowExistingMobileNumber() As Boolean
        Get
            Return mShowExistingMobileNumber
        End Get
        Set(ByVal value As Boolean)
            mShowExistingMobileNumber = value
        End Set
    End Property

    Public Property ShowOwnsCreditCard() As Boolean
        Get
            Return mShowOwnsCreditCard
        End Get
        Set(ByVal value As Boolean)
            mShowOwnsCreditCard = value
        End Set
    End Property

    ''' <summary>
    ''' True when the current address, and the previous one where there is one, were validated by
    ''' the post code look-up.
    ''' </summary>
    Public ReadOnly Property AddressValidated() As Boolean
        Get
            SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
            Return CurrentAddressValidated AndAlso (Trim(mPreviousPostCode & "") = "" OrElse PreviousAddressValidated)
        End Get
    End Property

    ''' <summary>
    ''' Entering the panel shows which fields are mandatory for the connection the host has set
    ''' (dtConnection, iConnectionDefinitionID) by then.
    ''' </summary>
    Private Sub ucCustomerPanel_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If cSession.CustomerMandetoryFields IsNot Nothing Then DisplayCustomerMandetoryFields()
    End Sub

    ''' <summary>
    ''' The panel starts on the current address, locked until a customer is set or created
    ''' (SetCustomer and CreateNewcustomer unlock it).
    ''' </summary>
    Private Sub IniSettings()
        SetCustomerDefaultAddressSettings()
        SetCustomerScreen(False)
    End Sub

    ''' <summary>
    ''' Keeps what the address panel shows in the slot of the address it shows (current, previous or
    ''' the one before), the reverse of SetCurrentAddress, SetPreviousAddress and
    ''' SetPreviousPreviousAddress.
    ''' </summary>
    Private Sub SetValues(ByVal bCurrent As Boolean, ByVal bPrevious As Boolean, ByVal bPreviousPrevious As Boolean)
        With UcAddressPanel1
            ' Years and months are kept as months, blank boxes as 0.
            Dim iFrom As Integer = CInt(Val(.txtyearsAddress.Text)) * 12 + CInt(Val(.txtMonthsAddress.Text))
            Dim iCountryID As Integer = CInt(Val(If(.cboCountry.SelectedValue, 0).ToString))
            If bCurrent Then
                mCurrentAddressLine1 = .txtAddressLine1.Text
                mCurrentHouseName = .txtHouseName.Text
                mCurrentAddressLine2 = .txtAddressLine2.Text
                mCurrentAddressLine3 = .txtAddressLine3.Text
                mCurrentAddressLine4 = .txtAddressLine4.Text
                mCurrentCity = .txtCity.Text
                mCurrentState = .txtState.Text
                mCurrentPostCode = .txtPostCode.Text
                mCurrentFrom = iFrom
                mCurrentCountryID = iCountryID
                CurrentAddressValidated = .mbAddressValidated
            ElseIf bPrevious Then
                mPreviousAddressLine1 = .txtAddressLine1.Text
                mPreviousHouseName = .txtHouseName.Text
                mPreviousAddressLine2 = .txtAddressLine2.Text
                mPreviousAddressLine3 = .txtAddressLine3.Text
                mPreviousAddressLine4 = .txtAddressLine4.Text
                mPreviousCity = .txtCity.Text
                mPreviousState = .txtState.Text
                mPreviousPostCode = .txtPostCode.Text
                mPreviousFrom = iFrom
                mPreviousCountryID = iCountryID
                PreviousAddressValidated = .mbAddressValidated
            ElseIf bPreviousPrevious Then
                mPreviousPreviousAddressLine1 = .txtAddressLine1.Text
                mPreviousPreviousHouseName = .txtHouseName.Text
                mPreviousPreviousAddressLine2 = .txtAddressLine2.Text
                mPreviousPreviousAddressLine3 = .txtAddressLine3.Text
                mPreviousPreviousAddressLine4 = .txtAddressLine4.Text
                mPreviousPreviousCity = .txtCity.Text
                mPreviousPreviousState = .txtState.Text
                mPreviousPreviousPostCode = .txtPostCode.Text
                mPreviousPreviousFrom = iFrom
                mPreviousPreviousCountryID = iCountryID
                PreviousPreviousAddressValidated = .mbAddressValidated
            End If
        End With
    End Sub

    ''' <summary>
    ''' Ticks the EE marketing preferences the customer gave the network, from the first row of
    ''' dsNetwork; no data leaves them unticked.
    ''' </summary>
    Private Sub SetCustomerNetworkCheckBoxes(ByVal dsNetwork As DataSet)
        chkEEViaText.Checked = False
        chkEEviaEmail.Checked = False
        chkViaUsageInfo.Checked = False
        If dsNetwork Is Nothing OrElse dsNetwork.Tables.Count = 0 OrElse dsNetwork.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dsNetwork.Tables(0).Rows(0)
        chkEEViaText.Checked = NetworkFlag(dr, "bAllowEEtoCommunicateViaText")
        chkEEviaEmail.Checked = NetworkFlag(dr, "bAllowEEtoCommunicateViaEmail")
        chkViaUsageInfo.Checked = NetworkFlag(dr, "bAllowEEtoCommunicateViaUsageInformation")
    End Sub

    Private Shared Function NetworkFlag(ByVal dr As DataRow, ByVal sColumn As String) As Boolean
        Return dr.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(dr(sColumn)) AndAlso CBool(dr(sColumn))
    End Function

    ''' <summary>
    ''' Reads the customer's data from the server in one call: the customer (first table, with
    ''' tblCustomerType, Contact and tblAddressIDList), the contacts, their communications and the
    ''' addresses, newest first. A new customer (ID 0) gets the same tables, empty.
    ''' </summary>
    Private Sub LoadCustomerDataOnce()
        Dim dsAll As DataSet = Calritro.View.Common.Common.oWS.CustomerAllDataLoad(iCustomerID, cSession.DealerCode)
        mdsCustomer = dsAll
        mdsContact = TableOf(dsAll, "Contact")
        mdsContactComunication = TableOf(dsAll, "tblContactCommunication")
        mdsAddress = TableOf(dsAll, "tblAddress")
    End Sub

    ''' <summary>
    ''' A data set holding a copy of one table of dsAll (an empty table when dsAll has none).
    ''' </summary>
    Private Shared Function TableOf(ByVal dsAll As DataSet, ByVal sTable As String) As DataSet
        Dim ds As New DataSet
        If dsAll IsNot Nothing AndAlso dsAll.Tables.Contains(sTable) Then
            ds.Tables.Add(dsAll.Tables(sTable).Copy)
        Else
            ds.Tables.Add(sTable)
        End If
        Return ds
    End Function

    ''' <summary>
    ''' Writes the screen into the customer's tables (tblCustomer, Contact, tblContactCommunication
    ''' and tblAddress with the current, previous and older address) and saves the changes, in one
    ''' transaction when bWithTransaction is set. dsCustomerData receives the changes sent; the
    ''' server's answer (tblCustomerSearch with the customer's ID) is returned and kept in
    ''' mdsCustomerReturn.
    ''' </summary>
    Public Function SaveCustomerData(ByRef dsCustomerData As DataSet, ByVal bWithTransaction As Boolean) As DataSet
        If mdsCustomer Is Nothing Then LoadCustomerDataOnce()
        SetValues(mboolCurrentAddress, mboolPreviousAddress, mboolPreviousPreviousAddress)
        GetCustomerdetails()

        If mdsCustomer.Tables.Count = 0 Then mdsCustomer.Tables.Add("tblCustomer")
        Dim drCustomer As DataRow = FirstOrNewRow(mdsCustomer.Tables(0))
        SetField(drCustomer, "CustomerID", iCustomerID)
        If mboolNewCustomer Then SetField(drCustomer, "CustomerRef", mstrCustomerRefNum)
        If mboolNewCustomer Then SetField(drCustomer, "CustomerTypeID", If(ParentForm IsNot Nothing AndAlso ParentForm.Name = "frmCustomerB2B", 2, 1))
        SetField(drCustomer, "MainPhone", txtPhone.Text)
        SetField(drCustomer, "MaritalStatusID", mintMaritalStatusID)
        SetField(drCustomer, "EmploymentStatusID", mintEmploymentStatusID)
        SetField(drCustomer, "EmploymentTypeID", mintEmploymentTypeID)
        SetField(drCustomer, "TimeWithEmployer", mintTotalMonthsTimeWithEmployer)
        SetField(drCustomer, "ResedentialStatusID", mintResidentialStatusID)
        SetField(drCustomer, "SourceID", If(cboSource.SelectedValue, 0))
        SetField(drCustomer, "NetworkReferenceNo", txtNetworkReferenceNo.Text)
        SetField(drCustomer, "bOwnsCreditCard", If(cmbOwnsCreditCard.SelectedIndex = 1, CObj(True), If(cmbOwnsCreditCard.SelectedIndex = 2, CObj(False), DBNull.Value)))

        Dim drContact As DataRow = Nothing
        For Each dr As DataRow In mdsContact.Tables(0).Rows
            If dr.RowState <> DataRowState.Deleted AndAlso dr.Table.Columns.Contains("ContactID") AndAlso Not IsDBNull(dr("ContactID")) AndAlso CInt(dr("ContactID")) = miContactID Then drContact = dr
        Next
        If drContact Is Nothing Then drContact = FirstOrNewRow(mdsContact.Tables(0))
        SetField(drContact, "ContactID", miContactID)
        SetField(drContact, "TitleID", If(cboTitle.SelectedValue, DBNull.Value))
        SetField(drContact, "FirstName", txtFirstName.Text)
        SetField(drContact, "LastName", txtLastName.Text)
        SetField(drContact, "Sex", cboSex.Text)
        SetField(drContact, "Birthday", If(dtpBirthDate.Checked, CObj(dtpBirthDate.Value.Date), DBNull.Value))
        ' The marketing box, as BindCustomerLookupsDetails reads it back (any of the five flags ticks
        ' it): the flags are written when they are empty or tell otherwise.
        Dim sMarketing() As String = {"bMarketingByPost", "bMarketingByEmail", "bMarketingByText", "bMarketingByPhone", "bMarketingByFax"}
        If sMarketing.Any(Function(s) Not drContact.Table.Columns.Contains(s) OrElse IsDBNull(drContact(s))) OrElse sMarketing.Any(Function(s) CBool(drContact(s))) <> chkMarketingAllowed.Checked Then
            For Each sFlag As String In sMarketing
                SetField(drContact, sFlag, chkMarketingAllowed.Checked)
            Next
        End If

        ' Communication type 1 is the phone and type 3 the e-mail, as BindCustomerLookupsDetails
        ' reads them back.
        Dim tblCommunication As DataTable = mdsContactComunication.Tables(0)
        For Each oCommunication As KeyValuePair(Of Integer, String) In {New KeyValuePair(Of Integer, String)(1, txtPhone.Text), New KeyValuePair(Of Integer, String)(3, txtComunicationType2.Text)}
            Dim drOfType() As DataRow = If(tblCommunication.Columns.Contains("CommunicationTypeId"), tblCommunication.Select("CommunicationTypeId = " & oCommunication.Key), New DataRow() {})
            Dim drCommunication As DataRow = If(drOfType.Length > 0, drOfType(0), FirstOrNewRow(tblCommunication, True))
            SetField(drCommunication, "CommunicationTypeId", oCommunication.Key)
            SetField(drCommunication, "CommunicationData", oCommunication.Value)
        Next

        SaveAddress(0, miAddressID, mCurrentAddressTypeID, mCurrentHouseName, mCurrentAddressLine1, mCurrentAddressLine2, mCurrentAddressLine3, mCurrentAddressLine4, mCurrentCity, mCurrentState, mCurrentPostCode, mCurrentCountryID, mCurrentFrom, CurrentAddressValidated)
        SaveAddress(1, miPreviousAddressID, mPreviousAddressTypeID, mPreviousHouseName, mPreviousAddressLine1, mPreviousAddressLine2, mPreviousAddressLine3, mPreviousAddressLine4, mPreviousCity, mPreviousState, mPreviousPostCode, mPreviousCountryID, mPreviousFrom, PreviousAddressValidated)
        SaveAddress(2, miPreviousPreviousAddressID, mPreviousPreviousAddressTypeID, mPreviousPreviousHouseName, mPreviousPreviousAddressLine1, mPreviousPreviousAddressLine2, mPreviousPreviousAddressLine3, mPreviousPreviousAddressLine4, mPreviousPreviousCity, mPreviousPreviousState, mPreviousPreviousPostCode, mPreviousPreviousCountryID, mPreviousPreviousFrom, PreviousPreviousAddressValidated)

        dsCustomerData = New DataSet
        For Each ds As DataSet In New DataSet() {mdsCustomer, mdsContact, mdsContactComunication, mdsAddress}
            Dim dsChanges As DataSet = ds.GetChanges
            If dsChanges IsNot Nothing Then dsCustomerData.Merge(dsChanges)
        Next
        If bWithTransaction Then
            mdsCustomerReturn = Calritro.View.Common.Common.oWS.CustomerSavewithTransection(dsCustomerData, cSession.DealerCode)
        Else
            mdsCustomerReturn = Calritro.View.Common.Common.oWS.CustomerSave(dsCustomerData, cSession.DealerCode)
        End If
        Return mdsCustomerReturn
    End Function

    ''' <summary>
    ''' The address in row iSlot of tblAddress (0 current, 1 previous, 2 older); a slot with no
    ''' post code and no first line is left out.
    ''' </summary>
    Private Sub SaveAddress(ByVal iSlot As Integer, ByVal iAddressID As Integer, ByVal iAddressTypeID As Integer, ByVal sHouseName As String, ByVal sLine1 As String, ByVal sLine2 As String, ByVal sLine3 As String, ByVal sLine4 As String, ByVal sCity As String, ByVal sState As String, ByVal sPostCode As String, ByVal iCountryID As Integer, ByVal iFrom As Integer, ByVal bValidated As Boolean)
        If Trim(sPostCode & "") = "" AndAlso Trim(sLine1 & "") = "" Then Exit Sub
        Dim tblAddress As DataTable = mdsAddress.Tables(0)
        Dim drAddress As DataRow = If(tblAddress.Rows.Count > iSlot, tblAddress.Rows(iSlot), FirstOrNewRow(tblAddress, True))
        SetField(drAddress, "AddressID", iAddressID)
        ' The type BindCustomerLookupsDetails reads back; 1, as it takes for a missing previous address, where none is held yet.
        SetField(drAddress, "AddressTypeID", If(iAddressTypeID > 0, iAddressTypeID, 1))
        SetField(drAddress, "HouseName", sHouseName)
        SetField(drAddress, "AddressLine1", sLine1)
        SetField(drAddress, "AddressLine2", sLine2)
        SetField(drAddress, "AddressLine3", sLine3)
        SetField(drAddress, "AddressLine4", sLine4)
        SetField(drAddress, "City", sCity)
        SetField(drAddress, "State", sState)
        SetField(drAddress, "PostCode", sPostCode)
        SetField(drAddress, "CountryID", iCountryID)
        SetField(drAddress, "DurationForm", iFrom)
        SetField(drAddress, "isValidated", bValidated)
    End Sub

    Private Shared Function FirstOrNewRow(ByVal tbl As DataTable, Optional ByVal bAlwaysNew As Boolean = False) As DataRow
        If Not bAlwaysNew AndAlso tbl.Rows.Count > 0 Then Return tbl.Rows(0)
        Dim dr As DataRow = tbl.NewRow
        tbl.Rows.Add(dr)
        Return dr
    End Function

    ''' <summary>
    ''' Sets a column, adding it when the table read from the server lacks it.
    ''' </summary>
    Private Shared Sub SetField(ByVal dr As DataRow, ByVal sColumn As String, ByVal oValue As Object)
        If Not dr.Table.Columns.Contains(sColumn) Then dr.Table.Columns.Add(sColumn, If(oValue Is Nothing OrElse IsDBNull(oValue), GetType(String), oValue.GetType))
        dr(sColumn) = If(oValue, DBNull.Value)
    End Sub

End Class

''' <summary>
''' The customer's fields, numbered as tblCustomerMandatoryField.CustomerMandatoryFieldID numbers
''' them; ValidateMandetoryField and DispayMandetoryLabels take these IDs.
''' </summary>
Public Enum eCustomerFieldID
    firstname = 1
    lastname = 2
    Phone = 3
    Email = 4
    Sex = 5
    birthdate = 6
    Years_Emp = 7
    ResidentialStatus = 8
    MaritalStatus = 9
    EmploymentType = 10
    EmploymentStatus = 11
    Source = 12
    PostCode = 13
    AddressLine1 = 14
    AddressLine2 = 15
    AddressLine3 = 16
    AddressLine4 = 17
    City = 18
    State = 19
    CountryID = 20
    NetworkReference = 21
    CreditCard = 22
    NumberOfDependants = 23
    TimeWithAddress = 24
    ECOM_Sales_Reps = 25
End Enum

''' <summary>
''' The same field IDs under the names the message-box check uses.
''' </summary>
Public Enum eCustomerFields
    cFirstName = eCustomerFieldID.firstname
    cLastName = eCustomerFieldID.lastname
    cMobilePhone = eCustomerFieldID.Phone
    cHomePhone = eCustomerFieldID.Email
    cGender = eCustomerFieldID.Sex
    cDOB = eCustomerFieldID.birthdate
    cDuration = eCustomerFieldID.Years_Emp
    cResidential = eCustomerFieldID.ResidentialStatus
    cMaritalStatus = eCustomerFieldID.MaritalStatus
    cEmploymentType = eCustomerFieldID.EmploymentType
    cEmploymentStatus = eCustomerFieldID.EmploymentStatus
    cSource = eCustomerFieldID.Source
    cPostCode = eCustomerFieldID.PostCode
    cAddressLine1 = eCustomerFieldID.AddressLine1
    cAddressLine2 = eCustomerFieldID.AddressLine2
    cAddressLine3 = eCustomerFieldID.AddressLine3
    cAddressLine4 = eCustomerFieldID.AddressLine4
    cCityTown = eCustomerFieldID.City
    cCountyState = eCustomerFieldID.State
    cCountry = eCustomerFieldID.CountryID
End Enum

''' <summary>
''' The same field IDs under the names the mandatory labels use.
''' </summary>
Public Class FieldsAndValidations
    Public Enum enumVF_FieldId
        Title = eCustomerFieldID.firstname
        LastName = eCustomerFieldID.lastname
        Phone = eCustomerFieldID.Phone
        mail = eCustomerFieldID.Email
        Gender = eCustomerFieldID.Sex
        DOB = eCustomerFieldID.birthdate
        Duration = eCustomerFieldID.Years_Emp
        ResidentialStatus = eCustomerFieldID.ResidentialStatus
        MaritialStatus = eCustomerFieldID.MaritalStatus
        EmploymentType = eCustomerFieldID.EmploymentType
        EmploymentStatus = eCustomerFieldID.EmploymentStatus
        Source = eCustomerFieldID.Source
        Postcode = eCustomerFieldID.PostCode
        AddressLine1 = eCustomerFieldID.AddressLine1
        AddressLine2 = eCustomerFieldID.AddressLine2
        AddressLine3 = eCustomerFieldID.AddressLine3
        AddressLine4 = eCustomerFieldID.AddressLine4
        City = eCustomerFieldID.City
        CountyState = eCustomerFieldID.State
        Country = eCustomerFieldID.CountryID
        NetworkReference = eCustomerFieldID.NetworkReference
        CreditCard = eCustomerFieldID.CreditCard
        NumberOfDependants = eCustomerFieldID.NumberOfDependants
        TimeWithAddress = eCustomerFieldID.TimeWithAddress
        ECOM_Sales_Reps = eCustomerFieldID.ECOM_Sales_Reps
    End Enum
End Class
