' Declares the controls and the per-instance state of a wizard form that derives from frmBase. It
' has no methods, so every field here is set and read by the other parts of the partial class.
' Option Compare Text makes string comparisons written in this file ignore case. Option Strict Off
' lets members be called late-bound on Object-typed fields. The fields fall into groups: lookup
' and selection tables, service proxies and credentials, customer address history held in current,
' previous and previous-previous slots, and tariff, proof and bolt-on choices.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    'Required by the Windows Form Designer

    Friend WithEvents cmbSalestarExistingPhoneNo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each control field is declared WithEvents, so any method in the class with a Handles clause
    ''' naming one of these fields receives that control's events. Assigning a different control to
    ''' the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents btnClearDevice As System.Windows.Forms.Button
    Friend WithEvents txtSelectedDevice As System.Windows.Forms.TextBox
    Friend WithEvents pnlValidatePortRequest As System.Windows.Forms.Panel
    Friend WithEvents txtNumberPortingStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnValidatePortDetails As System.Windows.Forms.Button
    ''' <summary>
    ''' ToolTip2 is typed by the application's own ToolTip class, not System.Windows.Forms.ToolTip,
    ''' so its members come from that class.
    ''' </summary>
    Friend WithEvents ToolTip2 As Calritro.View.Common.ToolTip
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnValidatePDetails As System.Windows.Forms.Button
    Friend WithEvents lblSimSwapDelay As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons exclude each other only among controls in the same container. That grouping is
    ''' set where the controls are added to a parent, not by these declarations.
    ''' </summary>
    Friend WithEvents GrpFilterNew As System.Windows.Forms.GroupBox
    Friend WithEvents rbAvailableBoltOns As System.Windows.Forms.RadioButton
    Friend WithEvents rbIncludedBoltOns As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllBoltOns As System.Windows.Forms.RadioButton
    Friend WithEvents rbMigratedBoltOns As System.Windows.Forms.RadioButton
    Friend WithEvents rbDeletedBoltOns As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Boolean fields start False and numeric fields start at 0 until assigned. By value alone, an
    ''' ID of 0 looks the same as one that was never set.
    ''' </summary>
    Private mboolProvisionSucsess As Boolean
    Private sToolTipTitle As String
    
    Private iNetworkID As Integer
    Private iConnectionType As Integer 'connectiontypeid  we can have one wizard for both
    Private bIsEditConnection As Boolean
    Private iSaleOrderID As Integer 'To track sale order details while creating the saleorder
    Private iConnectionID As Integer     'To track sale order details while creating the saleorder
    Private iConnectionDefinitionID As Integer
    Private iConnectionTypeID As Integer
    Private iServiceProviderID As Integer
    Private iConnectionDuration As Integer
    ''' <summary>
    ''' Size is a structure, so this field starts as a 0 by 0 size rather than Nothing.
    ''' </summary>
    Private sizePreviewMaxSize As Size
    Private bDisplayGP As Boolean
    Private bShowHandsetTariffMatrix As Boolean

    Private bAllowEditBankDetail As Boolean

    Private bAllowViewProofs As Boolean

    ''' <summary>
    ''' The single As clause gives all six names the DataTable type. Each starts as Nothing, so
    ''' reading Rows or Columns before assignment throws NullReferenceException.
    ''' </summary>
    Private dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, dtInsurance, dtCreditCheck As DataTable

    Private drSaleCustomer As DataRow


    ' LOCAL VARIABLE FOR TACKING THE LAST ACTIVE TAB , To HANDLE VALIDATION ON BACKWARD MOVE, EW-100
    Private tpPreviousTabPage As TabPages
    ''' <summary>
    ''' A String field starts as Nothing, so calling a method such as Trim on it before assignment
    ''' throws.
    ''' </summary>
    Private tpPreviousTabPageNew As String
    ' ELETECOMBUSINESSPROCESS ID FOR INTEGRATION WITH THE NERWORK. N IS 14 


    Private dtProduct, dtProductBarcode, dtTrackableItem, dtProductClassTracking As DataTable
    Private dtConnectionDefinition, dtConnectionDefinitionComponent, dtConnectionDefinitionComponentProductClass As DataTable
    Private dtProductClass As DataTable   'To track Productclasses  

    ''' <summary>
    ''' An array field declared without bounds is Nothing until ReDim or assignment. UBound or For
    ''' Each over it throws before then.
    ''' </summary>
    Private iProductIDs() As Integer
    Private iTrackableItemIDs() As Integer
    Private bIsLoadingConnection As Boolean
    Private strCreditClass As String 'ADDED ON 07102008 FOR CREDITCLASS AUTOMATION
    Private bIsManualSale As Boolean

    Private dsTariffAndOptions As DataSet

    ''' <summary>
    ''' Dim at class level gives Private access, the same as the Private fields around it.
    ''' </summary>
    Dim ptArrGlobal As wsReference.ReferenceData()

    'To track proof related data 
    Private dsProofCategory, dsProofFieldValue As DataSet

    'Automations
    Private mbUsePostCodeAutomation As Boolean
    Private mbUseBankInfoAutomation As Boolean
    Private msPostCodeServiceAddress As String
    Private msPostCodeSystemIdentifier As String
    Private msPostCodeAccountCode As String
    Private msPostCodeLicenceNumber As String
    Private msBankServiceAddress As String
    Private msBankSystemIdentifier As String
    Private msBankAccountCode As String
    Private msBankLicenceNumber As String
    Private mboolCreditCheckSucsess As Boolean
    Private iProductClassID As Integer
    Private bStopValidateDate As Boolean
    ''' <summary>
    ''' The service proxy and both Authentication fields start as Nothing. netAuth and serAuth are
    ''' separate fields, so setting one leaves the other unchanged.
    ''' </summary>
    Private service As wsNetworkIntegration.NetworkService
    Private netAuth As wsNetworkIntegration.Authentication
    Private serAuth As wsNetworkIntegration.Authentication
    Private strTarieffSupplierProductCode As String
    Private bNonMobileConnection As Boolean
    Private mboolWaitResponse As Boolean
    Private mstrNetworkSaleID As String

    Private mstrEbuisnessUID As String
    Private mstrEbuisnessPass As String
    Private mstrEBuisnessUrl As String
    Private mbooIsManualCreditCheck As Boolean
    Private mEuFee As EuFeeItem


    ' FOR CONNECT SESSION 
    Private mboolCurrentAddress As Boolean
    ''' <summary>
    ''' Address history is held in three parallel sets of fields: current, previous and
    ''' previous-previous. Each set has address lines, house name, city, state, postcode, country
    ''' and time-at-address parts. A field added to one set has no counterpart in the others until
    ''' it is declared there too.
    ''' </summary>
    Private mboolPreviousAddress As Boolean
    Private mboolPreviousPreviousAddress As Boolean
    Private mPreviousAddressLine1 As String
    Private mPreviousHouseName As String
    Private mPreviousAddressLine2 As String
    Private mPreviousAddressLine3 As String
    Private mPreviousAddressLine4 As String
    Private mPreviousCity As String
    Private mPreviousState As String
    Private mPreviousPostCode As String
    Private mPreviousCountry As String
    Private mPreviousPreviousAddressLine1 As String
    Private mPreviousPreviousHouseName As String
    Private mPreviousPreviousAddressLine2 As String
    Private mPreviousPreviousAddressLine3 As String
    Private mPreviousPreviousAddressLine4 As String
    Private mPreviousPreviousCity As String
    Private mPreviousPreviousState As String
    Private mPreviousPreviousPostCode As String
    Private mPreviousPreviousCountry As String
    Private mCurrentAddressLine1 As String
    Private mCurrentHouseName As String
    Private mCurrentAddressLine2 As String
    Private mCurrentAddressLine3 As String
    Private mCurrentAddressLine4 As String
    Private mCurrentCity As String
    Private mCurrentState As String
    Private mCurrentPostCode As String
    Private mCurrentCountry As String
    Private mstrFirstName As String
    Private mstrSurName As String
    Private mstrInitials As String
    Private mstrMiddlename As String

    ''' <summary>
    ''' Date of birth is stored as a String, so these declarations enforce no date format or range.
    ''' </summary>
    Private mstrDateofBirth As String
    Private mstrGender As String
    Private mstrEmail As String
    Private mstrPhoneNumber As String
    Private mstrTitle As String
    Private mintTitleID As Integer
    Private mintResidentialStatusID As Integer
    Private mintEmploymentTypeID As Integer
    Private mintEmploymentStatusID As Integer
    Private mintMaritalStatusID As Integer

    ''' <summary>
    ''' Time spans are stored both as a total in months and as separate years and months. Nothing
    ''' here keeps them in step: 2 years and 3 months matches a total of 27 only if the code that
    ''' sets them computes it that way.
    ''' </summary>
    Private mintTotalMonthsTimeWithEmployer As Integer
    Private mintTotalMonthsTimeWithBank As Integer
    Private mintYearsTimeWithEmployer As Integer
    Private mintMonthsTimeWithEmployer As Integer
    Private mDateCurrentFrom As Integer              'added for previous address history problem
    Private mCurrentFrom As Integer                 'added for previous address history problem
    Private mstrCurrentHouseNumber As String
    ''' <summary>
    ''' mstrCurrentPostCode is a separate field from mCurrentPostCode declared above. Writing one
    ''' leaves the other unchanged.
    ''' </summary>
    Private mstrCurrentPostCode As String
    Private mstrCurrentStreetName As String
    Private mstrCurrentTown As String
    Private mCurrentFullAddress As String
    Private mstrPreviousPreviousHouseNumber As String
    Private mstrPreviousPreviousPostCode As String
    Private mstrPreviousPreviousStreetName As String
    Private mstrPreviousPreviousTown As String
    Private mPreviousPreviousFullAddress As String
    Private mintTotalMonthsatCurrentAddress As Integer
    Private mintYearsTimeatCurrentAddress As Integer
    Private mintMonthsTimeatCurrentAddress As Integer
    Private mintYearsTimeatPreviousAddress As Integer
    Private mintMonthsTimeatPreviousAddress As Integer
    Private mintTotalMonthsatPreviousAddress As Integer
    Private mintYearsTimeWithBank As Integer
    Private mintMonthsTimeWithBank As Integer
    Private mPreviousFrom As Integer
    Private mboolPreviuosAddressOverSeas As Boolean
    Private Paytype As String
    ''' <summary>
    ''' Country IDs are Integers and start at 0 until a country is assigned.
    ''' </summary>
    Private mPreviousCountryID As Integer
    Private mPreviousPreviousCountryID As Integer

    'Variables for Previous Previous Address
    Private mintTotalMonthsatPreviousPreviousAddress As Integer         'added for previous address history problem
    Private mPreviousPreviousFrom As Integer                            'added for previous address history problem
    Private mintYearsTimeatPreviousPreviousAddress As Integer
    Private mintMonthsTimeatPreviousPreviousAddress As Integer
    '-------------------------------
    Private mstrPreviousHouseNumber As String
    Private mstrPreviousPostCode As String
    Private mstrPreviousStreetName As String
    Private mstrPreviousTown As String
    Private mPreviousFullAddress As String
    Private mboolPreviousPreviousAddressOverSeas As Boolean

    Private mintEbuisnessProcessID As Integer

    Private mstrIntegratorID As String
    Private mstrSallerID As String
    Private mstrSallerPostcode As String
    Private mstrSallername As String

    ''' <summary>
    ''' These DataSets start as Nothing, so tables must be added or the set assigned before any code
    ''' reads Tables.
    ''' </summary>
    Private mdsCustomer As DataSet
    Private mdsAddress As DataSet
    Private mdsContact As DataSet
    Private mdsType As DataSet
    Private mdsContactComunication As DataSet
    Private mdsCustomerReturn As DataSet
    Private mdsBank As DataSet

    Private mintRegisterdHandsetID As Integer
    Private mintRegisterdTariffID As Integer
    Private mboolPrePayRegisterSucess As Boolean
    ''' <summary>
    ''' mstrCurrentHouseName is distinct from mCurrentHouseName declared earlier. The same holds for
    ''' the previous and previous-previous house name pairs.
    ''' </summary>
    Private mstrCurrentHouseName As String
    Private mstrPreviousHouseName As String
    Private mstrPreviousPreviousHouseName As String
    Private drMacthedAddress As DataRow

    Private mintRegisteredCustomerID As Integer 'added for existing customer code
    Private mintRegisteredaddtionsCount As Integer
    Private mintCreditStatusID As Integer
    Private iUpgradeNetworkID As Integer 'This holds the value of the NetworkID the customer is upgrading from.
    Private intpTrackableItemID As Integer 'WE ARE MAINTAINING THE VERIABLE AS WE ARE NOT DIRECTLY GETING triggered after combobox click ins insturance item. ADDED FOR TARK089

    'Added for multiple address selection
    ''' <summary>
    ''' The list is Nothing until it is created with New, and calling Add on it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private lstMultipleAdd As List(Of wsNetworkIntegration.Address)
    ' SNIPPET FOR MANAGING THE PROOFS

    Private dsProofHolder As DataSet

    Private dsProofEditEntry As DataSet

    Private pdfData As Byte()
    ''' <summary>
    ''' Image implements IDisposable. Replacing this reference does not dispose the image it held
    ''' before.
    ''' </summary>
    Private imgProof As Image

    Private dtProof, dtProofConnection, dtProofCustomer As DataTable
    Private dtProofFieldValue As DataTable

    Private bRemainingDaysAdded As Boolean

    ' for deposit and EUfee item for network Integration
    Private mboolNewCustomer As Boolean
    Private mdrDeositItem() As DataRow
    Private mdrEuFeeItem() As DataRow
    ''' <summary>
    ''' Typed as Object, so under Option Strict Off any member call on it is resolved at run time. A
    ''' missing member then fails only when that call executes.
    ''' </summary>
    Private oInsurance As Object
    Private mDepItemID As Integer
    Private mEuItemID As Integer
    Private drMatchedDepItem As DataRow
    Private drMatchedEuItem As DataRow
    Private mDepAmt As Decimal
    ''' <summary>
    ''' Date is a value type, so this field starts at Date.MinValue, never Nothing.
    ''' </summary>
    Private dteBillingdate As Date

    ''' <summary>
    ''' Like the other List fields here, this list is Nothing until created with New.
    ''' </summary>
    Private lstProofIDCreditCheck As List(Of Integer)

    ' Tariff Info 
    Private iSelectedProductIDs() As Integer
    Private iSelectedTrackableItemIDs() As Integer
    Private mdsNonConnectableTrackableItem As DataSet
    Private dsProofField, dsProofFieldCopy As DataSet
    Private bRenDateFocused As Boolean
    Private mCurrentCountryID As Integer
    Private dtProofFieldValueClone As DataTable
    Private sSalesman As String


    Private miDealItemID As Integer
    Private miDealProductID As Integer
    Private drConDefi() As DataRow
    Private drConDefiComponent() As DataRow

    Private mdtCountry As DataTable

    Private dtTariffPub As DataTable

    ' Service & Bolt Ons TAB specific declarations - Begin
    Private pubResultTariff As List(Of PricePlan)

    Private objBusObjOutOfServiceOption As BusinessObjectOutOfServiceOption

    Private listServiceOption As List(Of ServiceOption)

    Private decTariffDeposit As Decimal
    Private decOnOffCost As Decimal
    Private strSelectedTariffCode As String
    Private OutOfferInfo As Offer

    Private iSelectedProofIDs() As Integer
    Private strProofFilterString As String
    ''' <summary>
    ''' Public, so code outside the form can read or replace this DataSet without going through any
    ''' method of the class.
    ''' </summary>
    Public dsNetworkIntegCreditClassByID As DataSet
    ''' <summary>
    ''' A Char field starts as the null character, not a printable letter, until assigned.
    ''' </summary>
    Private ApplyMRCThreshold As Char

    ''' <summary>
    ''' Public fields that other classes can set directly. Nothing here checks the values they
    ''' assign.
    ''' </summary>
    Public tConnectionType As mCommon.ConnectionTypes
    Public intMainTariffID As Integer

    'EVO-10424 : Handset and Tariff matrix button was not working after exiting.
    ''' <summary>
    ''' Shared, so the whole application holds one value. Every open instance of this form reads and
    ''' writes the same note, and the note outlives the form that set it.
    ''' </summary>
    Public Shared strInsuranceNote As String

    ''' <summary>
    ''' Const values are fixed at compile time and copied into each place they are used. Changing
    ''' one requires recompiling the code that reads it.
    ''' </summary>
    Private Const EE_NETWORK_ID As Integer = 21
    Private Const EE_EBUSINESS_PROCESS_ID As Integer = 14
    ''' <summary>
    ''' EuFee holds a Decimal amount and is separate from mEuFee, which holds an EuFeeItem. These
    ''' declarations do not link the two.
    ''' </summary>
    Private EuFee As Decimal

    'Declaration of variables for Boltons/Services TAB
    Private dtService, dtServiceEdit, dtServiceCodeStatus As DataTable
    ''' <summary>
    ''' bAllServiceExist starts False until code in the partial class sets it.
    ''' </summary>
    Private bAllServiceExist As Boolean
    Private lstServiceOptionCode As List(Of String)
    Private listAvailSocs As List(Of wsNetworkIntegration.AvailableSOCs)
    Private objAvailableSocs As AvailableSOCs
    Private bReadOnlyAll As Boolean
    Private mVatRate As Decimal
    ''' <summary>
    ''' miCustomerID is separate from mintRegisteredCustomerID declared above. Setting one does not
    ''' update the other.
    ''' </summary>
    Private miCustomerID As Integer
End Class
