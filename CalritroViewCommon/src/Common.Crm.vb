Option Compare Text

Partial Public Module Common

    ''' <summary>
    ''' The fields a lead may be made to fill (LeadMandatoryFieldID of tblLeadMandatoryFields): the
    ''' personal lead's, then the corporate lead's (Corp...).
    ''' </summary>
    Public Enum enumMandetoryFields As Integer
        Title = 1
        FirstName = 2
        CustomerSource = 3
        CustomerCategoryID = 4
        MaritalStatusID = 5
        ResidentialStatusID = 6
        EmploymentTypeID = 7
        EmploymentStatusID = 8
        HomePhNo = 9
        MobileNumber = 10
        AlternateEmail = 11
        CustomerHomePhoneNo = 12
        OfficePhNo = 13
        HomePNo = 14
        OfficeEmail = 15
        CorpCustomerSource = 16
        CorpCompanyName = 17
        CorpTitile = 18
        CorpFirstName = 19
        CorpLastName = 20
        CorpJobTitle = 21
        CorpOfficePhNo = 22
        CorpOfficeEmail = 23
        CorpHomePhNo = 24
        corpMobileNumber = 25
        CorpAlternateEmail = 26
        CorpFax = 27
        CorpFax18 = 28
        CorpSkypeID = 29
    End Enum

    ''' <summary>
    ''' The customer fields a lead must hold before it becomes a customer
    ''' (CustomerMandatoryFieldID of the customer mandatory field list).
    ''' </summary>
    Public Enum enumCustomerMandetoryFields As Integer
        FirstName = 1
        LastName = 2
        OfficePhone = 3
        HomePhone = 4
        OfficeEmail = 5
        MobileNumber = 6
        AlternateEmail = 7
        Optout = 8
        Fax = 9
        WorkPhone = 10
        Email18 = 11
        MaritalStatus = 12
        ResidentialStatus = 13
        EmploymentType = 14
        EmploymentStatus = 15
        OutOptIn = 16
        CustomerSource = 17
        Pricingrateplan = 18
        Monthly = 19
        CreaditCheckNumber = 20
        CustomerType = 21
        CustomerSize = 22
        NetworkOperator = 23
        AddressType = 24
        POBox = 25
        ReachOnAddress = 26
        Fax18 = 27
        Facebook = 28
        Twitter = 29
    End Enum

End Module
