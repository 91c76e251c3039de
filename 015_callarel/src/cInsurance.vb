''' <summary>
''' Data holders for an insurance record: customer name and address, bank account and branch
''' details, handset make, model and IMEI, status and process identifiers, a note and a premium.
''' Almost every property simply reads or writes its own instance field. The exceptions are
''' BankValidity and CustomerID, which go through Shared fields and so hold one value across all
''' instances. cWCS extends the record with a separate set of User name and address fields, policy
''' dates, a product code and store details. Nothing here validates or formats values; callers set
''' and read the fields directly.
''' </summary>
Public Class cInsurance
    Private mTitle As String
    Private mInitials As String
    Private mFirstName As String
    Private mSurname As String
    Private mStreet As String
    Private mAddressLine2 As String
    Private mTownCity As String
    Private mCounty As String
    Private mCountry As String
    Private mPostcode As String
    Private mAccountName As String
    Private mAccountNumber As String
    Private mSortCode As String
    Private mPhoneNumber As String
    Private mIMEI As String
    Private mMake As String
    Private mModel As String
    Private mHandsetName As String
    ''' <summary>
    ''' Holds Date.MinValue until ProcessDate is assigned.
    ''' </summary>
    Private mProcessDate As Date
    Private mNote As String
    ''' <summary>
    ''' Premium is kept as text; no numeric parsing or checking happens in this class.
    ''' </summary>
    Private mPremium As String
    ''' <summary>
    ''' The integer identifiers below start at 0 until their properties are set.
    ''' </summary>
    Private mInsuranceStatusID As Integer
    Private mEBusinessProcessID As Integer
    Private mConnectionID As Integer
    Private mConnectionComponentID As Integer
    Private msBankName As String
    Private msBranch As String
    Private msBankPostCode As String
    Private msBankAddress1 As String
    Private msBankAddress2 As String
    Private msBankAddress3 As String
    Private msBankAddress4 As String
    Private msBankCity As String
    Private msBankCounty As String

    ''' <summary>
    ''' Shared, so one value covers every cInsurance and cWCS instance; it is read and written only
    ''' through BankValidity.
    ''' </summary>
    Shared mboolIsValidateBank As Boolean
    ''' <summary>
    ''' Shared like mboolIsValidateBank, and reached only through the String-typed CustomerID
    ''' property.
    ''' </summary>
    Shared mintCustomerId As Integer
    Public Property BankCounty() As String
        Get
            Return Me.msBankCounty
        End Get
        Set(ByVal value As String)
            Me.msBankCounty = value
        End Set
    End Property
    Public Property BankCity() As String
        Get
            Return Me.msBankCity
        End Get
        Set(ByVal value As String)
            Me.msBankCity = value
        End Set
    End Property
    Public Property BankAddress1() As String
        Get
            Return Me.msBankAddress1
        End Get
        Set(ByVal value As String)
            Me.msBankAddress1 = value
        End Set
    End Property
    Public Property BankAddress2() As String
        Get
            Return Me.msBankAddress2
        End Get
        Set(ByVal value As String)
            Me.msBankAddress2 = value
        End Set
    End Property
    Public Property BankAddress3() As String
        Get
            Return Me.msBankAddress3
        End Get
        Set(ByVal value As String)
            Me.msBankAddress3 = value
        End Set
    End Property
    Public Property BankAddress4() As String
        Get
            Return Me.msBankAddress4
        End Get
        Set(ByVal value As String)
            Me.msBankAddress4 = value
        End Set
    End Property
    Public Property BankName() As String
        Get
            Return Me.msBankName

        End Get
        Set(ByVal value As String)
            Me.msBankName = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes a Boolean through a String property by implicit conversion. Setting "True" or
    ''' "False" stores the Boolean and reading returns "True" or "False", while text such as "yes"
    ''' throws InvalidCastException. Because the field is Shared, setting it on one record changes
    ''' it for all.
    ''' </summary>
    Public Property BankValidity() As String
        Get
            Return mboolIsValidateBank
        End Get
        Set(ByVal value As String)
            mboolIsValidateBank = value
        End Set
    End Property
    ''' <summary>
    ''' String wrapper over a Shared Integer: setting "42" stores 42 and reading gives back "42".
    ''' Non-numeric text throws InvalidCastException, and "4.5" is rounded to even, giving 4. The
    ''' last value set applies to every instance.
    ''' </summary>
    Public Property CustomerID() As String
        Get
            Return mintCustomerId
        End Get
        Set(ByVal value As String)
            mintCustomerId = value
        End Set
    End Property
    Public Property Branch() As String
        Get
            Return Me.msBranch
        End Get
        Set(ByVal value As String)
            Me.msBranch = value
        End Set
    End Property
    Public Property BankPostCode() As String
        Get
            Return Me.msBankPostCode
        End Get
        Set(ByVal value As String)
            Me.msBankPostCode = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Me.mTitle
        End Get
        Set(ByVal Value As String)
            Me.mTitle = Value
        End Set
    End Property
    Public Property Initials() As String
        Get
            Return Me.mInitials
        End Get
        Set(ByVal Value As String)
            Me.mInitials = Value
        End Set
    End Property
    Public Property FirstName() As String
        Get
            Return Me.mFirstName
        End Get
        Set(ByVal Value As String)
            Me.mFirstName = Value
        End Set
    End Property
    Public Property Surname() As String
        Get
            Return Me.mSurname
        End Get
        Set(ByVal Value As String)
            Me.mSurname = Value
        End Set
    End Property
    Public Property Street() As String
        Get
            Return Me.mStreet
        End Get
        Set(ByVal Value As String)
            Me.mStreet = Value
        End Set
    End Property
    Public Property AddressLine2() As String
        Get
            Return Me.mAddressLine2
        End Get
        Set(ByVal Value As String)
            Me.mAddressLine2 = Value
        End Set
    End Property
    Public Property TownCity() As String
        Get
            Return Me.mTownCity
        End Get
        Set(ByVal Value As String)
            Me.mTownCity = Value
        End Set
    End Property
    Public Property County() As String
        Get
            Return Me.mCounty
        End Get
        Set(ByVal Value As String)
            Me.mCounty = Value
        End Set
    End Property
    Public Property Country() As String
        Get
            Return Me.mCountry
        End Get
        Set(ByVal Value As String)
            Me.mCountry = Value
        End Set
    End Property
    Public Property Postcode() As String
        Get
            Return Me.mPostcode
        End Get
        Set(ByVal Value As String)
            Me.mPostcode = Value
        End Set
    End Property
    Public Property AccountName() As String
        Get
            Return Me.mAccountName
        End Get
        Set(ByVal Value As String)
            Me.mAccountName = Value
        End Set
    End Property
    Public Property AccountNumber() As String
        Get
            Return Me.mAccountNumber
        End Get
        Set(ByVal Value As String)
            Me.mAccountNumber = Value
        End Set
    End Property
    Public Property SortCode() As String
        Get
            Return Me.mSortCode
        End Get
        Set(ByVal Value As String)
            Me.mSortCode = Value
        End Set
    End Property
    Public Property PhoneNumber() As String
        Get
            Return Me.mPhoneNumber
        End Get
        Set(ByVal Value As String)
            Me.mPhoneNumber = Value
        End Set
    End Property
    Public Property IMEI() As String
        Get
            Return Me.mIMEI
        End Get
        Set(ByVal Value As String)
            Me.mIMEI = Value
        End Set
    End Property
    Public Property Make() As String
        Get
            Return Me.mMake
        End Get
        Set(ByVal Value As String)
            Me.mMake = Value
        End Set
    End Property
    Public Property Model() As String
        Get
            Return Me.mModel
        End Get
        Set(ByVal Value As String)
            Me.mModel = Value
        End Set
    End Property
    Public Property HandsetName() As String
        Get
            Return Me.mHandsetName
        End Get
        Set(ByVal Value As String)
            Me.mHandsetName = Value
        End Set
    End Property
    Public Property ProcessDate() As Date
        Get
            Return Me.mProcessDate
        End Get
        Set(ByVal Value As Date)
            Me.mProcessDate = Value
        End Set
    End Property
    Public Property Note() As String
        Get
            Return Me.mNote
        End Get
        Set(ByVal Value As String)
            Me.mNote = Value
        End Set
    End Property

    Public Property EBusinessProcessID() As Integer
        Get
            Return Me.mEBusinessProcessID
        End Get
        Set(ByVal value As Integer)
            Me.mEBusinessProcessID = value
        End Set
    End Property
    Public Property ConnectionID() As Integer
        Get
            Return Me.mConnectionID
        End Get
        Set(ByVal value As Integer)
            Me.mConnectionID = value
        End Set
    End Property
    Public Property ConnectionComponentID() As Integer
        Get
            Return Me.mConnectionComponentID
        End Get
        Set(ByVal value As Integer)
            Me.mConnectionComponentID = value
        End Set
    End Property
    Public Property InsuranceStatusID() As Integer
        Get
            Return Me.mInsuranceStatusID
        End Get
        Set(ByVal value As Integer)
            Me.mInsuranceStatusID = value
        End Set
    End Property
    Public Property Premium() As String
        Get
            Return Me.mPremium
        End Get
        Set(ByVal Value As String)
            Me.mPremium = Value
        End Set
    End Property
End Class

''' <summary>
''' Adds to cInsurance a User name and address, policy purchase and insurance start dates, a product
''' code, and store, salesman and store code fields. It also inherits the Shared BankValidity and
''' CustomerID values.
''' </summary>
Public Class cWCS
    Inherits cInsurance

    ''' <summary>
    ''' The User fields are stored separately from the inherited name and address fields, so setting
    ''' UserTitle leaves Title unchanged.
    ''' </summary>
    Private mUserTitle As String
    Private mUserInitials As String
    Private mUserFirstName As String
    Private mUserSurname As String
    Private mUserStreet As String
    Private mUserAddressLine2 As String
    Private mUserTownCity As String
    Private mUserCounty As String
    Private mUserCountry As String
    Private mUserPostcode As String
    ''' <summary>
    ''' Both DateTime fields hold DateTime.MinValue until assigned.
    ''' </summary>
    Private mPolicyPurchaseDate As DateTime
    Private mInsuranceStartDate As DateTime
    Private mProductIDCode As String
    Private mStoreName As String
    Private mSalesman As String
    Private mStoreCode As String


    Public Property UserTitle() As String
        Get
            Return Me.mUserTitle
        End Get
        Set(ByVal Value As String)
            Me.mUserTitle = Value
        End Set
    End Property
    Public Property UserInitials() As String
        Get
            Return Me.mUserInitials
        End Get
        Set(ByVal Value As String)
            Me.mUserInitials = Value
        End Set
    End Property
    Public Property UserFirstName() As String
        Get
            Return Me.mUserFirstName
        End Get
        Set(ByVal Value As String)
            Me.mUserFirstName = Value
        End Set
    End Property
    Public Property UserSurname() As String
        Get
            Return Me.mUserSurname
        End Get
        Set(ByVal Value As String)
            Me.mUserSurname = Value
        End Set
    End Property
    Public Property UserStreet() As String
        Get
            Return Me.mUserStreet
        End Get
        Set(ByVal Value As String)
            Me.mUserStreet = Value
        End Set
    End Property
    Public Property UserAddressLine2() As String
        Get
            Return Me.mUserAddressLine2
        End Get
        Set(ByVal Value As String)
            Me.mUserAddressLine2 = Value
        End Set
    End Property
    Public Property UserTownCity() As String
        Get
            Return Me.mUserTownCity
        End Get
        Set(ByVal Value As String)
            Me.mUserTownCity = Value
        End Set
    End Property
    Public Property UserCounty() As String
        Get
            Return Me.mUserCounty
        End Get
        Set(ByVal Value As String)
            Me.mUserCounty = Value
        End Set
    End Property
    Public Property UserCountry() As String
        Get
            Return Me.mUserCountry
        End Get
        Set(ByVal Value As String)
            Me.mUserCountry = Value
        End Set
    End Property
    Public Property UserPostcode() As String
        Get
            Return Me.mUserPostcode
        End Get
        Set(ByVal Value As String)
            Me.mUserPostcode = Value
        End Set
    End Property

    Public Property PolicyPurchaseDate() As DateTime
        Get
            Return mPolicyPurchaseDate
        End Get
        Set(ByVal value As DateTime)
            mPolicyPurchaseDate = value
        End Set
    End Property


    Public Property InsuranceStartDate() As DateTime
        Get
            Return mInsuranceStartDate
        End Get
        Set(ByVal value As DateTime)
            mInsuranceStartDate = value
        End Set
    End Property

    ''' <summary>
    ''' Product code is free text; no lookup or format check is made here.
    ''' </summary>
    Public Property ProductIDCode() As String
        Get
            Return Me.mProductIDCode
        End Get
        Set(ByVal Value As String)
            Me.mProductIDCode = Value
        End Set
    End Property
    Public Property StoreName() As String
        Get
            Return Me.mStoreName
        End Get
        Set(ByVal Value As String)
            Me.mStoreName = Value
        End Set
    End Property
    Public Property Salesman() As String
        Get
            Return Me.mSalesman
        End Get
        Set(ByVal Value As String)
            Me.mSalesman = Value
        End Set
    End Property

    Public Property StoreCode() As String
        Get
            Return Me.mStoreCode
        End Get
        Set(ByVal Value As String)
            Me.mStoreCode = Value
        End Set
    End Property

End Class
