' Sets up the state for a connection wizard form built on frmBase and wires the data tables it
' works on. Each constructor first calls InitializeComponent, then points the product, barcode,
' trackable item, product class tracking, connection definition and product class fields at tables
' in the shared session cache. The two parameterised constructors also store the caller's
' connection, component, proof, credit check and insurance tables along with the sale order and
' customer IDs. The fields below hold the wizard's flags, service settings, amounts and captured
' handset details, each with a starting value.
Imports callarel.Salestar.Services.SalestarGetPriceService
Imports callarel.Salestar.Services.SalestarGetPriceInsuranceSevice
Imports System.Net.ServicePointManager

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Declared WithEvents so methods can handle its events through a Handles clause, and Public so
    ''' code outside the form can reach the combo box.
    ''' </summary>
    Public WithEvents cmbSimSwapDelay As System.Windows.Forms.ComboBox

    Private bRetailMAndetoryFieldValidationRequired As Boolean = False
    Private bDisplayNameAndAddressDetailsFullCAPS As Boolean = False
    Private mbCustomerFormatting As Boolean = False
    Private bCustomerMandetoryFieldValidation As Boolean = False
    Private bMobilePhoneEmailMandetory As Boolean = False
    Private bChooseOption As Boolean = False
    ''' <summary>
    ''' Both process IDs start at zero, and that stays their value until other code assigns one.
    ''' </summary>
    Private intTariffEbusinessProcessID As Integer = 0
    Private intEBusinessProcessID As Integer = 0
    Private bIsEditModeLoad As Boolean = False
    ''' <summary>
    ''' Unlike most flags here, this one starts True.
    ''' </summary>
    Private bCheckStatus As Boolean = True
    Private bIsNewConnection As Boolean = False
    Private mbDealItem As Boolean = False
    Private bCallGetPrice As Boolean = False
    Private bMoreInfo As Boolean = False
    Private checkOffers As Boolean = False
    ''' <summary>
    ''' Until another value is assigned, the handset is treated as optional.
    ''' </summary>
    Private EnumHandsetOption As HandsetOption = HandsetOption.HandsetOptional
    Private msPostCodeInternationalServiceAddress As String = ""
    Private msPostCodeInternationalSystemIdentifier As String = ""
    Private msPostCodeInternationalAccountCode As String = ""
    Private msPostCodeInternationalLicenceNumber As String = ""
    ''' <summary>
    ''' Validation starts at the NonConnection level.
    ''' </summary>
    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection
    Private blChangeAltered As Boolean = False
    ''' <summary>
    ''' These service URL and credential strings start empty and have no value until they are
    ''' assigned.
    ''' </summary>
    Private strWsTPointNetwrokServiceURL As String = ""
    Private strWsTPointNetwrokServiceUserName As String = ""
    Private strWsTPointNetwrokServicePassword As String = ""
    Private iProductType As Integer = 0
    Private miConnectionDurationForGP As Integer = 0
    ''' <summary>
    ''' The premium and FOC amounts all start at zero, so any sum made before they are set adds
    ''' nothing.
    ''' </summary>
    Private dUpgradePremiumForSale As Decimal = 0
    Private dFOCAmountForConnectionTable As Decimal = 0
    Private dFOCAmountBeforeDeductMargin As Decimal = 0
    ''' <summary>
    ''' A new CreditCheckDetails object is built for each form instance, so the details are never
    ''' shared between two wizard forms.
    ''' </summary>
    Private mCreditCheckDetails As New Global.Calritro.View.Utility.CreditCheckDetails
    Private mboolAddressHistorySucsessfullyCreated As Boolean = False
    ''' <summary>
    ''' The multiple address flow starts in NoState.
    ''' </summary>
    Private EnumMultipleAddressState As MultipleAddressState = MultipleAddressState.NoState
    Private strAddressKey As String = ""
    Private mboolHandsetChange As Boolean = False
    Private iProofID As Integer = 0
    Private sExtension As String = ""
    ''' <summary>
    ''' Each form gets its own scanner instance.
    ''' </summary>
    Private oScanner As New cImageScanner
    Private bPDF As Boolean = False
    Private sizeThumbnail As New Size(50, 50)
    ''' <summary>
    ''' Falls back to a blank 16x16 bitmap when the delete2 resource is Nothing. Otherwise New
    ''' Bitmap builds a new bitmap from the resource image, so the form holds its own image.
    ''' </summary>
    Private noFile As Bitmap = If(WinResourceFile.delete2 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.delete2))
    Private strTMobileProofID As String = ""
    ''' <summary>
    ''' Starts True, as do bCmbMultipleAddressEvent, bLoadServicesFirstTimeInEdit, isBankValidated,
    ''' isAddressValidated and PopulateShare. A check on any of these reads True before anything has
    ''' set it.
    ''' </summary>
    Private bNextButtonTabchange As Boolean = True
    Private strPhoneNoSimCard As String = ""
    Private strIMEI As String = ""
    Private strSerialNo As String = ""
    Private strHandsetName As String = ""
    Private strSimCardComponent As String = ""
    Private strPINNo As String = ""
    Private mboolHasNetworkSale As Boolean = False
    Private mboolDepositTakenSucsess As Boolean = False
    Private mboolSetInvoiceCheckBox As Boolean = False
    Private mboolSetInsuranceCheckBox As Boolean = False
    Private mboolSetCashbackCheckBox As Boolean = False
    Private mboolmsgPop As Boolean = False
    Private bCmbMultipleAddressEvent As Boolean = True
    Private bVerifiedUserRights As Boolean = False
    Private mboolValidatedOnce As Boolean = False
    Private intExistCustomerCheck As Integer = 0
    Private bPostcodeNotMandatory As Boolean = False
    Private bFormLoaded As Boolean = False
    Private bTabValidated As Boolean = False
    Private bchkManualCreditCheckWithoutConnect As Boolean = False
    Private ContractInfo As New Global.Calritro.View.Common.wsNetworkIntegration.ContractInfo
    ''' <summary>
    ''' Maps a string key to a list of ServiceOption objects. The dictionary starts empty and is
    ''' created with the form.
    ''' </summary>
    Private listDictionaryServiceOption As New Dictionary(Of String, List(Of Global.Calritro.View.Common.wsNetworkIntegration.ServiceOption))
    Private bLoadServicesFirstTimeInEdit As Boolean = True
    Private strWriterBrowser As String = ""
    Private mCurrentStackID As String = ""
    Private fromTabEvent As Boolean = False
    Private ExistingPhoneNoForSession As String = ""
    Private bExistingCustomerToNetWork As Boolean = False
    Private isBankValidated As Boolean = True
    Private isAddressValidated As Boolean = True
    ''' <summary>
    ''' Both validation messages start empty to match the True validation flags above.
    ''' </summary>
    Private BankValidationMessage As String = ""
    Private AddressValidationMessage As String = ""
    Private PopulateShare As Boolean = True
    Private CustomersCreditCheckLoaded As Boolean = False
    Private bNewCustomer As Boolean = False
    Private bMultipleAddressSelectionClicked As Boolean = False
    Private bGetServicesMethodCalled As Boolean = False
    Private resultSocs As New Global.Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfAvailableSOCs
    Private bUpgradeAsOriginal As Boolean = False
    Private SharerCheckVisibledByCreditCheck As Boolean = False
    Private ExstCusPhoneNumber As String = ""
    Private strCredDbtImmediateRefundMessage As String = ""
    Private bDisplayImmediateRefundMessage As Boolean = False
    Private strVendorTransactionID As String = ""
    ''' <summary>
    ''' Declared Friend rather than Private, so other code in the same assembly can set these two
    ''' values on the form.
    ''' </summary>
    Friend bAutoLoadEEConnectionVizard As Boolean = False
    Friend iNetworkIntegCreditCheckID As Integer = 0
    Private bshwTrackableNos As Boolean = False
    Private bFromGrid As Boolean = False
    ''' <summary>
    ''' Starts at zero until a SIM price is assigned.
    ''' </summary>
    Private simPrice As Decimal = 0

    ''' <summary>
    ''' Wires only the cached lookup tables. The sale order ID, customer ID and caller-owned
    ''' connection, proof, credit check and insurance tables are not assigned here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' DataTableCollection's name indexer returns Nothing when the cached DataSet has no table
        ' of that name, so any of these fields can be Nothing. Each field holds a reference to the
        ' cached table, so row changes made through it show in the session cache.
        dtProduct = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Global.Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")
    End Sub

    ''' <summary>
    ''' The insurance table is the last parameter and is optional. When the credit check or
    ''' insurance table is omitted, its field is set to Nothing.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal dtInsuranceTable As DataTable = Nothing)
        InitializeComponent()
        dtProduct = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Global.Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")
        ' DataTable is a reference type, so the form works on the caller's own tables and row
        ' edits show there. The constructor never reassigns a ByRef parameter, so ByRef versus
        ' ByVal makes no difference here.
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        dtCreditCheck = dtCreditCheckTable
        ' The handset tariff matrix flag is False unless the caller passes True.
        bShowHandsetTariffMatrix = bShowMatrix
        dtInsurance = dtInsuranceTable
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
    End Sub

    ''' <summary>
    ''' The same wiring as the overload above, but the insurance table is the third, required
    ''' parameter. An argument list that puts a DataTable in third position can therefore bind to
    ''' this overload instead of the other one.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing)
        InitializeComponent()
        dtProduct = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Global.Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = Global.Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = Global.Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        ' Omitting the credit check table leaves this field Nothing.
        dtCreditCheck = dtCreditCheckTable
        dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        ' The IDs are stored exactly as passed. A zero or negative value is not checked here.
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
    End Sub

End Class
