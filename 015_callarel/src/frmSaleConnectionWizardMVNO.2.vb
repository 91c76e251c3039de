' Holds the state fields and constructors of a connection sale wizard form. Each constructor
' builds the designer controls and then takes its lookup tables by name from the shared cached
' DataSet in CSession.dsCache. The parameterised constructors also store the connection,
' component, proof, credit check and insurance tables passed by the caller, along with the sale
' order and customer IDs. Option Compare Text makes the plain string comparisons written in this
' file ignore case.
Option Compare Text

Imports Calritro.View
Imports System.Data
Imports Calritro.View.Sale
Imports Calritro.View.StaffCommission
Imports Calritro.View.UserControls
Imports Calritro.View.Common.SaleDispatcher.frmSaleAccessory
Imports System.Web
Imports System.Web.Mail
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Calritro.View.Common
Imports Salestar.Reports
Imports System.Runtime.InteropServices
Imports Calritro.View.Common.SaleDispatcher
Imports System.Data.SqlClient
Imports Calritro.View.BillingBusiness
Imports Calritro.View.Repair
Imports Calritro.View.Utility
Imports BelraTix.OCX.Scan
Imports System.Web.UI

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

#Region "Code Block 1"

#Region "Initialisation"

#Region "Variable declaration"
    Public bRetailMAndetoryFieldValidationRequired As Boolean = False
    Public bDisplayNameAndAddressDetailsFullCAPS As Boolean = False
    ''' <summary>
    ''' Starts False, so customer capital formatting is off until something sets it.
    ''' </summary>
    Private mbCustomerFormatting As Boolean = False    'To apply cap formating for customer
    Public bCustomerMandetoryFieldValidation As Boolean = False
    Public bMobilePhoneEmailMandetory As Boolean = False  'grt mandotory for Telesales new changes
    Public bChooseOption As Boolean = False
    Public intTariffEbusinessProcessID As Integer = 0
    Public intEBusinessProcessID As Integer = 0
    Public bIsEditModeLoad As Boolean = False
    ''' <summary>
    ''' Starts True, so the status check is on by default.
    ''' </summary>
    Private bCheckStatus As Boolean = True    'to check the value of status if permanent or permanent pending then user can do nothing
    Public bIsNewConnection As Boolean = False
    Private mbDealItem As Boolean = False
    Private bCallGetPrice As Boolean = False
    Private checkOffers As Boolean = False
    ''' <summary>
    ''' Starts as HandsetOptional, so a handset is optional until another option is set.
    ''' </summary>
    Private EnumHandsetOption As HandsetOption = HandsetOption.HandsetOptional
    ''' <summary>
    ''' Starts at NonConnection, the level customer field validation uses before it is changed.
    ''' </summary>
    Public tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection
    Private bMoreInfo As Boolean = False
    Private blChangeAltered As Boolean = False
    ''' <summary>
    ''' These three network service settings start empty. Nothing in the constructors fills them, so
    ''' they stay empty until other code sets them.
    ''' </summary>
    Public strWsTPointNetwrokServiceURL As String = ""
    Public strWsTPointNetwrokServiceUserName As String = ""
    Public strWsTPointNetwrokServicePassword As String = ""
    Private iProductType As Integer = 0
    Public miConnectionDurationForGP As Integer = 0
    ''' <summary>
    ''' These decimal amounts start at zero. They keep that value until the connection pricing code
    ''' sets them.
    ''' </summary>
    Public dUpgradePremiumForSale As Decimal = 0.0
    Public dFOCAmountForConnectionTable As Decimal = 0.0
    Public dFOCAmountBeforeDeductMargin As Decimal = 0.0
    Private bSaveStatus As Boolean = True
    Private bClick As Boolean = False

    Dim mboolAddressHistorySucsessfullyCreated As Boolean = False
    ''' <summary>
    ''' Starts at NoState, so no multiple address state applies until one is chosen.
    ''' </summary>
    Dim EnumMultipleAddressState As MultipleAddressState = MultipleAddressState.NoState
    Dim strAddressKey As String = ""
    Dim mboolHandsetChange As Boolean = False

    'Bar Code
    Public iProofID As Integer = 0
    Dim OctTotalPage As Object
    Dim strRetNo As String
    Private sExtension As String = ""
    ''' <summary>
    ''' The scanner object is created with the form, whichever constructor runs.
    ''' </summary>
    Private oScanner As New cImageScanner
    Private bPDF As Boolean = False
    Private sizeThumbnail As Size = New Size(50, 50)
    ''' <summary>
    ''' The binary If uses the delete2 resource image unless it is Nothing, and then falls back to a
    ''' blank 50 by 50 bitmap. New Bitmap copies that image, so noFile always matches the 50 by 50
    ''' sizeThumbnail.
    ''' </summary>
    Private noFile As New Bitmap(If(CType(WinResourceFile.delete2, Image), New Bitmap(50, 50)))
    Dim strTMobileProofID As String = ""
    Private bNextButtonTabchange As Boolean = True
    ''' <summary>
    ''' New Date gives the default Date value, the same value an unset Date field holds.
    ''' </summary>
    Private dteBillingdate As Date = New Date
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
    Private mboolSetReceiptCheckBox As Boolean = False
    Private mboolmsgPop As Boolean = False

    ''' <summary>
    ''' Starts True, so the multiple address combo event is handled from the start.
    ''' </summary>
    Public bCmbMultipleAddressEvent As Boolean = True
    Dim bVerifiedUserRights As Boolean = False
    Dim mboolValidatedOnce As Boolean = False

    Public intExistCustomerCheck As Integer = 0

    Dim bPostcodeNotMandatory As Boolean = False

    Dim bFormLoaded As Boolean = False
    Dim bTabValidated As Boolean = False

    Dim bchkManualCreditCheckWithoutConnect As Boolean = False
    Dim strBrowserText As String = ""
    'restrict MVNO customer with VAS product
    Public tConnectionType As ConnectionTypes = ConnectionTypes.ALL
    Public strVendorTransactionID As String = ""
    Private bshwTrackableNos As Boolean = False

    Private bFromGrid As Boolean = False
    ''' <summary>
    ''' The D suffix makes the zero a Decimal literal, which matches the field type.
    ''' </summary>
    Private simPrice As Decimal = 0D
    ''' <summary>
    ''' Starts True, the value it keeps unless other code sets it.
    ''' </summary>
    Public rtnValPropProductIDs As Boolean = True
#End Region

#Region "Methods"

    ''' <summary>
    ''' This designer constructor only loads the cached lookup tables. It skips LoadAdressData and
    ''' the caller tables, so dtConnection, the proof tables and the IDs keep their default values.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' DataTableCollection returns Nothing for a table name it does not hold, so any field here
        ' is Nothing if the cache lacks that table.
        Me.dtProduct = CSession.dsCache.Tables("tblProduct")
        Me.dtProductBarcode = CSession.dsCache.Tables("tblProductBarcode")
        Me.dtTrackableItem = CSession.dsCache.Tables("tblTrackableItem")
        Me.dtProductClassTracking = CSession.dsCache.Tables("tblProductClassTracking")
        Me.dtConnectionDefinition = CSession.dsCache.Tables("tblConnectionDefinition")
        Me.dtConnectionDefinitionComponentProductClass = CSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        Me.dtConnectionDefinitionComponent = CSession.dsCache.Tables("tblConnectionDefinitionComponent")
        Me.dtProductClass = CSession.dsCache.Tables("tblProductClass")

    End Sub

    ''' <summary>
    ''' In this overload dtInsuranceTable is optional and comes last. When the caller leaves
    ''' dtCreditCheckTable out, dtCreditCheck is set to Nothing.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, _
                   ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal dtInsuranceTable As DataTable = Nothing)

        ' This call is required by the Windows Form Designer.

        InitializeComponent()
        ' LoadAdressData runs right after InitializeComponent, before any table field below is
        ' assigned.
        LoadAdressData()
        Me.dtProduct = CSession.dsCache.Tables("tblProduct")
        Me.dtProductBarcode = CSession.dsCache.Tables("tblProductBarcode")
        Me.dtTrackableItem = CSession.dsCache.Tables("tblTrackableItem")
        Me.dtProductClassTracking = CSession.dsCache.Tables("tblProductClassTracking")
        Me.dtConnectionDefinition = CSession.dsCache.Tables("tblConnectionDefinition")
        Me.dtConnectionDefinitionComponentProductClass = CSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        Me.dtConnectionDefinitionComponent = CSession.dsCache.Tables("tblConnectionDefinitionComponent")
        Me.dtProductClass = CSession.dsCache.Tables("tblProductClass")
        ' A DataTable is a reference type, so the form keeps the same table objects the caller
        ' passed. Rows the form adds or edits show up in the caller's tables.
        Me.dtConnection = dtConnectionTable
        Me.dtConnectionComponent = dtConnectionComponentTable
        Me.dtProof = dtProofTable
        Me.dtProofConnection = dtProofConnectionTable
        Me.dtProofCustomer = dtProofCustomerTable
        Me.dtCreditCheck = dtCreditCheckTable
        ' The matrix flag defaults to False when the caller leaves it out.
        bShowHandsetTariffMatrix = bShowMatrix
        Me.dtInsurance = dtInsuranceTable
        ' The sale order and customer IDs are stored as passed. A caller that passes 0 leaves them
        ' at 0.
        Me.iSaleOrderID = SaleOrderID
        Me.iCustomerID = CustomerID

    End Sub

    ''' <summary>
    ''' This overload takes dtInsuranceTable as its required third argument. Apart from that order
    ''' it sets the same fields as the one above, and bIsNewConnection keeps its False initializer.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                    ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, _
               ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, _
               Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing)

        ' This call is required by the Windows Form Designer.

        InitializeComponent()
        ' As in the other overloads, address data loads before the cached tables are read.
        LoadAdressData()
        Me.dtProduct = CSession.dsCache.Tables("tblProduct")
        Me.dtProductBarcode = CSession.dsCache.Tables("tblProductBarcode")
        Me.dtTrackableItem = CSession.dsCache.Tables("tblTrackableItem")
        Me.dtProductClassTracking = CSession.dsCache.Tables("tblProductClassTracking")
        Me.dtConnectionDefinition = CSession.dsCache.Tables("tblConnectionDefinition")
        Me.dtConnectionDefinitionComponentProductClass = CSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        Me.dtConnectionDefinitionComponent = CSession.dsCache.Tables("tblConnectionDefinitionComponent")
        Me.dtProductClass = CSession.dsCache.Tables("tblProductClass")
        Me.dtConnection = dtConnectionTable
        Me.dtConnectionComponent = dtConnectionComponentTable
        Me.dtProof = dtProofTable
        Me.dtProofConnection = dtProofConnectionTable
        Me.dtProofCustomer = dtProofCustomerTable
        ' Leaving out the optional credit check table sets dtCreditCheck to Nothing here.
        Me.dtCreditCheck = dtCreditCheckTable
        Me.dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        Me.iSaleOrderID = SaleOrderID
        Me.iCustomerID = CustomerID

    End Sub

    ''' <summary>
    ''' Only this overload takes a salesman name and a NewConnection flag. The flag defaults to
    ''' True, so a caller using it becomes a new connection unless it passes False. The other
    ''' overloads leave bIsNewConnection False.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                    ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, _
               ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
               Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True)

        ' This call is required by the Windows Form Designer.

        InitializeComponent()
        LoadAdressData()
        Me.dtProduct = CSession.dsCache.Tables("tblProduct")
        Me.dtProductBarcode = CSession.dsCache.Tables("tblProductBarcode")
        Me.dtTrackableItem = CSession.dsCache.Tables("tblTrackableItem")
        Me.dtProductClassTracking = CSession.dsCache.Tables("tblProductClassTracking")
        Me.dtConnectionDefinition = CSession.dsCache.Tables("tblConnectionDefinition")
        Me.dtConnectionDefinitionComponentProductClass = CSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        Me.dtConnectionDefinitionComponent = CSession.dsCache.Tables("tblConnectionDefinitionComponent")
        Me.dtProductClass = CSession.dsCache.Tables("tblProductClass")
        Me.dtConnection = dtConnectionTable
        Me.dtConnectionComponent = dtConnectionComponentTable
        Me.dtProof = dtProofTable
        Me.dtProofConnection = dtProofConnectionTable
        Me.dtProofCustomer = dtProofCustomerTable
        Me.dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        ' The salesman name is stored as given. An empty or Nothing argument is passed straight
        ' through to sSalesman.
        sSalesman = sSalesmanName
        Me.dtCreditCheck = dtCreditCheckTable
        Me.iSaleOrderID = SaleOrderID
        Me.iCustomerID = CustomerID
        ' This is the only place in these constructors that sets bIsNewConnection. Without it the
        ' field stays at its False initializer.
        Me.bIsNewConnection = NewConnection
    End Sub
#End Region

#End Region


#End Region


End Class
