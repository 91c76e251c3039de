' Holds the form's instance state: public option flags that other code can set, private flags, IDs
' and enum defaults, a scanner object, thumbnail resources, and a constructor that builds the
' designer controls.
Imports Calritro.View.Sale
Imports Calritro.View
Imports Calritro.View.Utility
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Calritro.View.Stock
Imports Calritro.View.Commission
Imports Salestar.Reports

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    ''' <summary>
    ''' These public flags start as False, so each option stays off unless other code switches it on
    ''' after the form is constructed.
    ''' </summary>
    Public bRetailMAndetoryFieldValidationRequired As Boolean = False
    Public bDisplayNameAndAddressDetailsFullCAPS As Boolean = False
    Public mbCustomerFormatting As Boolean = False
    Public bCustomerMandetoryFieldValidation As Boolean = False
    Public bMobilePhoneEmailMandetory As Boolean = False
    Private intTariffEbusinessProcessID As Integer = 0
    Private intEBusinessProcessID As Integer = 0
    Private bIsEditModeLoad As Boolean = False
    Private bCheckStatus As Boolean = True
    Private bIsNewConnection As Boolean = False
    Private iConnectionIDNew As Integer
    Private mbDealItem As Boolean = False
    Private bCallGetPrice As Boolean = False
    Private checkOffers As Boolean = False
    Private EnumHandsetOption As HandsetOption = HandsetOption.HandsetOptional
    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection
    Private blChangeAltered As Boolean = False
    Private strWsTPointNetwrokServiceURL As String = ""
    Private strWsTPointNetwrokServiceUserName As String = ""
    Private strWsTPointNetwrokServicePassword As String = ""
    Private iProductType As Integer = 0
    Private miConnectionDurationForGP As Integer = 0
    Private mboolAddressHistorySucsessfullyCreated As Boolean = False
    Private EnumMultipleAddressState As MultipleAddressState = MultipleAddressState.NoState
    Private strAddressKey As String = ""
    Private mboolHandsetChange As Boolean = False
    Dim sExtension As String = ""
    Dim iCount As Integer
    ''' <summary>
    ''' The field initializer creates this, so each form instance gets its own scanner object.
    ''' </summary>
    Dim oScanner As cImageScanner = New cImageScanner()
    Dim bPDF As Boolean = False
    Dim sizeThumbnail As Size = New Size(50, 50)
    ''' <summary>
    ''' The two-argument If returns the resource image unless it is Nothing, in which case it uses a
    ''' blank 50x50 bitmap the same size as sizeThumbnail; either way, New Bitmap builds a separate
    ''' bitmap from that image.
    ''' </summary>
    Dim noFile As System.Drawing.Bitmap = New Bitmap(If(CType(WinResourceFile.delete2, Image), New Bitmap(50, 50)))

    Private strTMobileProofID As String = ""
    Private bNextButtonTabchange As Boolean = True
    Private mboolHasNetworkSale As Boolean = False
    Private mboolDepositTakenSucsess As Boolean = False
    Private mboolSetInvoiceCheckBox As Boolean = False
    Private mboolSetInsuranceCheckBox As Boolean = False
    Private mboolSetCashbackCheckBox As Boolean = False
    Private mboolmsgPop As Boolean = False
    Private bCmbMultipleAddressEvent As Boolean = True
    Private bVerifiedUserRights As Boolean = False
    Private tConnectionType As mCommon.ConnectionTypes = mCommon.ConnectionTypes.ALL
    Private strVendorTransactionID As String = ""

    ''' <summary>
    ''' Field initializers run after the base constructor and before InitializeComponent, so the
    ''' scanner and bitmaps already exist when the designer controls are created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
