Option Compare Text

''' <summary>
''' Members of callarel's mCommon that the dealers area's forms use.
''' </summary>
Partial Public Module mCommon

    ''' <summary>The customer types (CustomerTypeID) as the server keeps them.</summary>
    Public Enum CustomerType As Short
        None = 0
        Personal = 1
        Corporate = 2
        Sub_Dealer = 3
        Distributor = 4
        Agent = 5
        Dealer = 6
        OnlineB2BCustomer = 7
        PersonalCustomer = Personal
        CorporateCustomer = Corporate
        Business = Corporate
        Residential = Personal
    End Enum

    ''' <summary>
    ''' The states of a dealer return (DealerReturnStatusID): the screens name some of them in more
    ''' than one way.
    ''' </summary>
    Public Enum DealerReturnStatus
        Incomplete = 1
        OpenReturn = Incomplete
        IssueGRA = 2
        ComfirmReturn = IssueGRA
        CancelGRA = 3
        CancelOrder = CancelGRA
        CloseReturn = CancelGRA
        Authorized = 4
        AuthoriseOrder = Authorized
        Rejected = 5
        RejectedOrder = Rejected
        CompleteOrder = 6
        Rejected_Authorized = 7
        DealerRefundPending = 8
        DealerRefundBankTransfer = 9
        DealerCreditNotePending = 10
    End Enum

    ''' <summary>The state of a line of a dealer return (DealerReturnDetailStatusID).</summary>
    Public Enum DealerReturnDetailStatus
        Authorised = 1
        Rejected = 2
    End Enum

    ''' <summary>The types of sale order (SaleOrderTypeID); a return is named in two ways.</summary>
    Public Enum SaleOrderType
        Sale = 1
        Returns = 2
        ConsumerReturn = Returns
        LargeStockSale = 3
        DealerReturn = 4
        ChargeOrder = 5
        PhysicalSale = 6
    End Enum

    ''' <summary>Documents, as the object types their references and history are kept under.</summary>
    Public Enum enumDocument
        SalestarDocument_Invoice = ObjectType.Invoice
    End Enum

    ''' <summary>E-mail types (the server's e-mail template types) SaveEmailPendingQueue takes: a self bill is 6, an account statement 8.</summary>
    Public Enum EmailCategoryIdenfire
        SelfBill = 6
        AccountStatement = 8
    End Enum

    ''' <summary>The object types GetNextReference numbers (as ObjectType).</summary>
    Public Enum EnumReferenceType
        Payment = ObjectType.Payment
    End Enum

    ''' <summary>Named IDs the forms use; each area adds its nested enums in its own file.</summary>
    Partial Public Class Enums
        ''' <summary>Screens and operations, as function IDs of their rights.</summary>
        Public Enum Screens
            Bank_Info = 1095
        End Enum

        ''' <summary>Reference data types, as GetReferenceDataList takes them.</summary>
        Public Enum ReferenceDataCategory
            dealer_premises_type = 111
        End Enum

        ''' <summary>
        ''' Permissions (employee functions) of actions; the number is this program's own and
        ''' needs the real server's.
        ''' </summary>
        Public Enum Permission
            AllowHandsetChangePermission = 1180
        End Enum
    End Class

    ''' <summary>
    ''' Employee functions (user rights) the B2B sale screen checks, as VerifyUserRight and
    ''' EmployeeAccessPermited take them; the numbers are this program's own and need the real
    ''' server's.
    ''' </summary>
    Public Enum AccessRight
        UpdateFnPItem = 1181
        SaleLowMargin = 1182
        AllowSaleSalesStaffCommission = 1183
    End Enum

    ''' <summary>The permission level of an access right (clsCommon.enumAccessType).</summary>
    Public Enum AccessRightValue
        View = clsCommon.enumAccessType.CanView
        Edit = clsCommon.enumAccessType.CanModify
    End Enum

    ''' <summary>
    ''' How a channel works out a line's tax and total (tblChannel.TaxRuleID): 1 (UK) multiplies the
    ''' unrounded unit values out, 2 (Melbourne) rounds price and discount to 2 places first.
    ''' </summary>
    Public Enum TaxRuleType
        UK = 1
        Melbourne = 2
    End Enum

    ''' <summary>Sale channels (ChannelID) by the names the B2B screens give them.</summary>
    Public Enum eSaleChannelID
        B2BCIAgent = SaleOrderChannel.B2B
    End Enum

    ''' <summary>The sale channels (ChannelID) as the customer history names them.</summary>
    Public Enum SalesChannel
        Retail = SaleOrderChannel.Retail
        CallCentre = SaleOrderChannel.CallCentre
        B2B = SaleOrderChannel.B2B
        Distribution = SaleOrderChannel.Distribution
        Internet = SaleOrderChannel.Internet
        ExternalCallCentre = SaleOrderChannel.ExternalCallCentre
    End Enum

    ''' <summary>The caption of the program's message boxes.</summary>
    Public Const gsTitle As String = "calritro connect"

    ''' <summary>
    ''' True when the two values are equal: as numbers when bNumeric (DBNull and blank as 0), else as
    ''' text (Option Compare Text: case ignored).
    ''' </summary>
    Public Function CompareValues(ByVal oValue1 As Object, ByVal oValue2 As Object, Optional ByVal bNumeric As Boolean = False) As Boolean
        If bNumeric Then Return Val(oValue1 & "") = Val(oValue2 & "")
        Return (oValue1 & "") = (oValue2 & "")
    End Function

    ''' <summary>Employee functions (user rights) of actions within a screen.</summary>
    Public Enum AppActions
        SalePipeLineViewGP = 1097
    End Enum

    ''' <summary>Employee functions (user rights) the account screens check.</summary>
    Public Enum EmployeePermissions
        SalesLedgerAccountSettlement = 1096
    End Enum

    ''' <summary>The external utility service's authentication, as Calritro.View.Common.mCommon holds it.</summary>
    Public ReadOnly Property Auth_wsExternalUtilityServiceAPI As wsExternalUtilityServiceAPI.Authentication
        Get
            Return Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI
        End Get
    End Property

    ''' <summary>
    ''' A customer's kit fund (cash back) statement on the site's customizable template: prints it,
    ''' or exports it to sFilePath, as Common.PrintCustomizableReport does.
    ''' </summary>
    Public Sub PrintKitFundStatement(ByVal dsReport As DataSet, ByVal iTemplateID As Integer, ByVal iReportTypeID As Integer, ByVal iChannelID As Integer, _
                                     ByVal iNoOfCopies As Integer, ByVal bExportToFile As Boolean, ByRef sFilePath As String, _
                                     ByVal sCurrencySymbol As String, ByVal bHTMLGenerate As Boolean, ByRef sHTMLFilePath As String)
        Calritro.View.Common.Common.PrintCustomizableReport(dsReport, iTemplateID, iReportTypeID, iChannelID, iNoOfCopies, bExportToFile, sFilePath, sCurrencySymbol, bHTMLGenerate, sHTMLFilePath)
    End Sub
End Module
