' Holds the application-wide state in shared members that any code reads through the class name:
' the application name, cached reference-data sets, the signed-in user's identity, the site and
' workstation, device and printer settings, and flags. The property types are DataSet, String,
' Integer, Decimal, Double, Boolean, DataTable and service types. Most properties only keep what
' callers assign. ShiftID instead asks the server on every read, and bUseLanguageTranslation works
' out its value from SystemSettings or the registry. ClearStaticVariables drops a fixed subset of
' the cached lists when the user signs out, and the other members keep their values.
Option Compare Text

''' <summary>
''' The signed-in user's state: shared members set at sign-in (frmLogin, LoadGlobalInformation)
''' and read everywhere.
''' </summary>
Public Class cSession

    ''' <summary>
    ''' Used as the caption of the program's message boxes, for example in cMail.SendMail.
    ''' ApplicationName and ApplicationDisplayName are always the same text.
    ''' </summary>
    Public Const AppName As String = "calritro connect"
    Public Const ApplicationName As String = AppName
    Public Const ApplicationDisplayName As String = AppName
    ''' <summary>
    ''' Names the same registry key that GetSetting("salestar", "Retail", ...) reads in
    ''' bUseLanguageTranslation, because GetSetting keeps its values under
    ''' HKEY_CURRENT_USER\Software\VB and VBA Program Settings\application\section.
    ''' </summary>
    Public Const calritroRegistry As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\salestar\Retail"

    ''' <summary>
    ''' These DataSet properties stay Nothing until some caller assigns them, so readers must check
    ''' for Nothing, as cMail and bUseLanguageTranslation do.
    ''' </summary>
    Public Shared Property AllChannelList As DataSet
    Public Shared Property BlankData As DataSet
    Public Shared Property CalritroFunction As DataSet
    Public Shared Property CampaignList As DataSet
    Public Shared Property ChannelList As DataSet
    ''' <summary>
    ''' cMail.SendMail takes the mail server settings from the first row of this set's first table.
    ''' </summary>
    Public Shared Property CompanyData As DataSet
    Public Shared Property CountryList As DataSet
    Public Shared Property CustomerMandetoryFields As DataSet
    Public Shared Property DealerCategoryList As DataSet
    Public Shared Property DepartmentList As DataSet
    Public Shared Property DespatchStatusList As DataSet
    Public Shared Property dsBusinessUrl As DataSet
    Public Shared Property dsCache As DataSet
    Public Shared Property dsSaleEmptyCache As DataSet
    Public Shared Property dsSiteChannels As DataSet
    Public Shared Property dsSupplierSite As DataSet
    Public Shared Property EBusinessProcessList As DataSet
    Public Shared Property EmployeeData As DataSet
    Public Shared Property EmployeeFunction As DataSet
    Public Shared Property ExternalSuppliers As DataSet
    Public Shared Property FullFillmentSaleRuleList As DataSet
    Public Shared Property IntegrationTypes As DataSet
    Public Shared Property LeadMandetoryFields As DataSet
    Public Shared Property LocationList As DataSet
    Public Shared Property LoggedInLanguage As DataSet
    Public Shared Property LoggedInSite As DataSet
    Public Shared Property ManufacturerList As DataSet
    Public Shared Property NetworksList As DataSet
    Public Shared Property PaymentMethod As DataSet
    Public Shared Property ProductCategoryList As DataSet
    Public Shared Property ProductClassTrackingList As DataSet
    Public Shared Property SaleDespatchLookups As DataSet
    Public Shared Property SiteIntegrationSuppliers As DataSet
    Public Shared Property SiteList As DataSet
    Public Shared Property SuppierReturnStructure As DataSet
    Public Shared Property SupplierDespatchLookups As DataSet
    Public Shared Property SupplierDespatchStructure As DataSet
    Public Shared Property SupplierList As DataSet
    Public Shared Property SupplierReturnLookups As DataSet
    ''' <summary>
    ''' bUseLanguageTranslation reads the row with SystemSettingID 1003 from this set's
    ''' tblSystemSetting table.
    ''' </summary>
    Public Shared Property SystemSettings As DataSet
    Public Shared Property TrackableFormatList As DataSet
    Public Shared Property VATRuleProductType As DataSet

    Public Shared Property BrandName As String
    Public Shared Property ComPort As String
    Public Shared Property CurrencyName As String
    Public Shared Property CurrencySymbol As String
    Public Shared Property DBVersion As String
    Public Shared Property DealerCode As String
    Public Shared Property ISOCurrencyCode As String
    Public Shared Property LogedInCultureCode As String
    Public Shared Property LogedInLanguageName As String
    Public Shared Property LogedInSiteName As String
    Public Shared Property LogedInWorkstationReference As String
    Public Shared Property MacAddress As String
    Public Shared Property OciusInstallPath As String
    Public Shared Property OciusPassword As String
    Public Shared Property OciusUserName As String
    Public Shared Property Password As String
    ''' <summary>
    ''' The four printer names start as "" rather than Nothing, so they can be compared or trimmed
    ''' before any value is loaded.
    ''' </summary>
    Public Shared Property PickListPrinter As String = ""
    Public Shared Property PinPadIPAddress As String
    Public Shared Property PinPadPort As String
    Public Shared Property ReceiptPrinter As String = ""
    Public Shared Property RepairTokenPrinter As String = ""
    Public Shared Property ReportPrinter As String = ""
    Public Shared Property SalesPerson As String
    Public Shared Property ServerPath As String
    Public Shared Property SitePostCode As String
    Public Shared Property sNoOfCashBackVouche As String
    Public Shared Property sNoOfConnection As String
    Public Shared Property sNoOfInsuranceApp As String
    Public Shared Property sNoOfInvoices As String
    Public Shared Property sNoOfReciepts As String
    Public Shared Property sNoOfTopUpVoucher As String
    Public Shared Property TaxCode As String
    Public Shared Property UserDefaultScreen As String
    Public Shared Property UserFullName As String
    Public Shared Property UserName As String

    Public Shared Property BaudRate As Integer
    Public Shared Property BrandID As Integer
    Public Shared Property CountryID As Integer
    Public Shared Property CurrencyID As Integer
    Public Shared Property LogedInCountryID As Integer
    Public Shared Property LogedInEmployeeID As Integer
    Public Shared Property LogedInLanguageID As Integer
    Public Shared Property LogedInSiteID As Integer
    Public Shared Property LogedInWorkstationID As Integer
    Public Shared Property TaxGroupID As Integer
    Public Shared Property UserProfileID As Integer
    Public Shared Property ValidatedEmployeeID As Integer

    Public Shared Property AmountThreshold As Decimal
    Public Shared Property TaxRate As Decimal
    Public Shared Property TillFloatAmount As Decimal
    Public Shared Property CompanyProfitMargin As Double

    Public Shared Property bAllManualSale As Boolean
    Public Shared Property bCreateMemoryErrorLogs As Boolean
    Public Shared Property bDonotAskMemoryMsg As Boolean
    Public Shared Property bDoNotUsePutAway As Boolean
    Public Shared Property bEmailInvoice As Boolean
    Public Shared Property bIsDirectPrinting As Boolean
    Public Shared Property bIsDirectPrintingForRepairToken As Boolean
    Public Shared Property bMsgBoxOptions As Boolean
    Public Shared Property bNoOfCashBackVouche As Boolean
    Public Shared Property bNoOfConnection As Boolean
    Public Shared Property bNoOfInsuranceApp As Boolean
    Public Shared Property bNoOfInvoices As Boolean
    Public Shared Property bNoOfReciepts As Boolean
    Public Shared Property bNoOfTopUpVoucher As Boolean
    Public Shared Property bRefreshDataAfterSale As Boolean
    Public Shared Property bRefreshDataAfterSaleInProgress As Boolean
    Public Shared Property bSingleShiftForSite As Boolean
    Public Shared Property bStockTakeMandatory As Boolean
    Public Shared Property bWebAppPermissions As Boolean
    Public Shared Property bWithoutGRNDeliveryReference As Boolean
    Public Shared Property bWorkstationActive As Boolean
    Public Shared Property bWorkstationRegistered As Boolean
    Public Shared Property isMaximised As Boolean
    Public Shared Property isTabbedMain As Boolean
    Public Shared Property isXP As Boolean
    Public Shared Property SearchCustomerFirst As Boolean
    Public Shared Property UseDealerPriceasCost As Boolean
    Public Shared Property UseDefaultPrinter As Boolean

    ''' <summary>
    ''' Cleared by ClearStaticVariables at sign-out.
    ''' </summary>
    Public Shared Property dtPromotionItems As DataTable

    ''' <summary>
    ''' Reference data lists by their type (wsReference.ReferenceDataType); Nothing until loaded.
    ''' </summary>
    Public Shared Property ReferenceData As Dictionary(Of Integer, List(Of wsReference.ReferenceData))

    ''' <summary>
    ''' Permission codes that AccessPermited and VerifyUserRight are asked about.
    ''' </summary>
    Public Class Permissions
        ''' <summary>
        ''' The value 1104 is what is passed on, so it must stay unchanged.
        ''' </summary>
        Public Enum ePermission
            ReprintBarcodes = 1104
        End Enum
    End Class

    ''' <summary>
    ''' eCanView here is 2, whereas clsCommon.enumAccessType.CanView is 1, so members of the two
    ''' enums cannot be swapped for each other.
    ''' </summary>
    Public Enum AccessLevels
        eCanView = 2
    End Enum

    ''' <summary>
    ''' Only the values 1 and 3 are defined; there is no member for 2.
    ''' </summary>
    Public Enum LogOnType
        Normal = 1
        Override = 3
    End Enum

    ''' <summary>
    ''' E-business processes (tblEBusinessProcess.EBusinessProcessID).
    ''' </summary>
    Public Enum E_Business_Process_Types
        ''' <summary>
        ''' The stored ID 16 has to match the tblEBusinessProcess row.
        ''' </summary>
        SupplierOrdering = 16
    End Enum

    Public Enum miEBusinessProcessID
        FulfillmentDespatchOrderImport = 17
    End Enum

    ''' <summary>
    ''' Object types of the references GetNextReference issues, after mCommon.ObjectType's.
    ''' </summary>
    Public Enum miSaleOrderType
        FulfilmentDespatchFileImport = 27
    End Enum

    ''' <summary>
    ''' The hot deals of the till, kept once listed.
    ''' </summary>
    Public Shared Property HotDealList As List(Of wsSaleServiceAPI.Deal)

    ''' <summary>
    ''' The quick links of the signed-in user's profile, kept once listed.
    ''' </summary>
    Public Shared Property UserProfileQuickLinks As wsUtilityAPI.ProfileQuickLinks

    ''' <summary>
    ''' The latest open shift of this workstation, or of the whole site (bSiteShift) when the
    ''' site keeps a single shift; 0 when it is closed.
    ''' </summary>
    Public Shared Property ShiftID(Optional ByVal bSiteShift As Boolean = False) As Integer
        Get
            ' Each read makes a web-service call; nothing is cached. When bSiteShift is True the
            ' workstation argument is 0, so the lookup covers the whole site. Callers that need
            ' the value more than once should read it once into a local variable.
            Return Common.oWS.ShiftLastestIDSelect(0, LogedInSiteID, If(bSiteShift, 0, LogedInWorkstationID), True, DealerCode)
        End Get
        Set(ByVal value As Integer)
            ' The shift is read from the server at each Get; the main window sets what it has just read there.
        End Set
    End Property

    ''' <summary>
    ''' Forgets the lists kept for the signed-in user, at sign-out.
    ''' </summary>
    Public Shared Sub ClearStaticVariables()
        ' Only these lists are dropped. Identity, company data, SystemSettings, printers and the
        ' other members keep their values until the next sign-in assigns new ones.
        dsCache = Nothing
        dsSaleEmptyCache = Nothing
        dtPromotionItems = Nothing
        ReferenceData = Nothing
        HotDealList = Nothing
        UserProfileQuickLinks = Nothing
        SaleDespatchLookups = Nothing
        SupplierDespatchLookups = Nothing
        SupplierDespatchStructure = Nothing
        SupplierReturnLookups = Nothing
        SuppierReturnStructure = Nothing
        DespatchStatusList = Nothing
        ManufacturerList = Nothing
        DealerCategoryList = Nothing
        ProductCategoryList = Nothing
        ProductClassTrackingList = Nothing
        LeadMandetoryFields = Nothing
        CampaignList = Nothing
    End Sub

    ''' <summary>
    ''' Each read returns the framework's standard wait cursor, and NormalMousePointer returns the
    ''' default cursor.
    ''' </summary>
    Public Shared ReadOnly Property BusyMousePointer As Cursor
        Get
            Return Cursors.WaitCursor
        End Get
    End Property

    Public Shared ReadOnly Property NormalMousePointer As Cursor
        Get
            Return Cursors.Default
        End Get
    End Property

    ''' <summary>
    ''' Whether the company translates the program (system setting 1003), as frmLogin's LoadSites
    ''' reads it; before sign-in, the value kept at the last sign-in (salestar\Retail).
    ''' </summary>
    Public Shared ReadOnly Property bUseLanguageTranslation As Boolean
        Get
            ' The loaded setting wins. The registry is read only when SystemSettings is not
            ' loaded, has no tblSystemSetting table, has no row 1003, or that row's Value is
            ' DBNull.
            If SystemSettings IsNot Nothing AndAlso SystemSettings.Tables.Contains("tblSystemSetting") Then
                Dim drSetting() As DataRow = SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1003")
                ' The value is trimmed and upper-cased before the comparison. For example, " true
                ' " gives "TRUE" and so True, and any other text gives False.
                If drSetting.Length > 0 AndAlso Not IsDBNull(drSetting(0)("Value")) Then Return CStr(drSetting(0)("Value")).Trim().ToUpper() = "TRUE"
            End If
            ' Before sign-in there is no SystemSettings, so the value is read from the registry,
            ' with "False" when nothing is stored. Under Option Compare Text a stored "true"
            ' matches as well.
            Return GetSetting("salestar", "Retail", "bUseLanguageTranslation", "False") = "True"
        End Get
    End Property

End Class
