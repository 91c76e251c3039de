' Declares one part of the partial class frmDealer, a form derived from frmBase: the WithEvents
' controls it displays and the private fields that the rest of the class shares between event
' handlers. The controls cover name, address and communication entry, account and order-history
' grids, documentation proofs, a browser tab, login details and price-book tabs. The fields hold
' the IDs of the loaded records, the DataSets and rows loaded for them, lookup lists, service
' settings and validation flags. No code here assigns these fields, so each starts at its type
' default (Nothing, 0, False or an empty date), and whatever fills them must run before anything
' reads them. With the file options, the =, <, Like and similar string operators compare text
' without regard to case, and every variable must be declared.
Option Compare Text
Option Explicit On

Imports Calritro.BusinessLogic
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.EventArgs
Imports Calritro.View
Imports System.ComponentModel
Imports System.Web.HttpUtility
Imports callarel.frmPrintPreview
Imports System.Drawing
Imports Calritro.PDFGenarator
Imports Calritro.BusinessObject
Imports System.Math
Imports System.Web.Services.Protocols
Imports IrisWebService.wsIrisAPI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealer
    Inherits frmBase

    'Required by the Windows Form Designer

    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each address box is a plain TextBox, so an empty box reads back through Text as an empty
    ''' string, not Nothing.
    ''' </summary>
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCountryID As System.Windows.Forms.Label
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtComunicationType10 As System.Windows.Forms.TextBox
    Friend WithEvents lblComunicationType10 As System.Windows.Forms.Label
    Friend WithEvents txtComunicationType1 As System.Windows.Forms.TextBox
    Friend WithEvents lblComunicationType1 As System.Windows.Forms.Label
    Friend WithEvents txtComunicationType3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ComboBox reports Nothing as its SelectedValue when nothing is selected, so code that reads
    ''' the title must allow for that case.
    ''' </summary>
    Friend WithEvents cmbTitle As System.Windows.Forms.ComboBox
    Friend WithEvents txtComunicationType2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblComunicationType3 As System.Windows.Forms.Label
    Friend WithEvents lblComunicationType2 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    ''' <summary>
    ''' chkActive and chkbActive, further down, are two separate CheckBox controls; checking one
    ''' does not change the other.
    ''' </summary>
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A DateTimePicker's Value always holds a date, so this control cannot by itself stand for "no
    ''' date entered".
    ''' </summary>
    Friend WithEvents dtpIntroductionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    ''' <summary>
    ''' One account manager is picked here, while chkSharedAccountManager below is a CheckedListBox
    ''' that allows several, read through CheckedItems or CheckedIndices.
    ''' </summary>
    Friend WithEvents cmbAccountManager As System.Windows.Forms.ComboBox
    Friend WithEvents txtCompanyVatNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyVATNo As System.Windows.Forms.Label
    Friend WithEvents txtAlternateRef As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblMedetory As System.Windows.Forms.Label
    Friend WithEvents txtOrganisationName As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganisationName As System.Windows.Forms.Label
    Friend WithEvents lblCustomerCategory As System.Windows.Forms.Label
    Friend WithEvents cmbDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents tcCustomer As System.Windows.Forms.TabControl
    Friend WithEvents txtBBMNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a Calritro.View.Common.ToolTip, a different type from ToolTip2 below, which is the
    ''' standard Windows Forms ToolTip. They are separate components, so a tip set through one is
    ''' not shown by the other.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPremisesType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ZxczxcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZxczxcToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents HistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' If RadioButtons share a container, checking one clears the others in that container
    ''' automatically; this pair relies on that.
    ''' </summary>
    Friend WithEvents RdoNormalDealer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSpecialDealer As System.Windows.Forms.RadioButton
    Friend WithEvents tpAccounts As System.Windows.Forms.TabPage
    Friend WithEvents tpOrderHistory As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvAccDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label67 As System.Windows.Forms.Label
    ''' <summary>
    ''' Of callarel.CurrencyTextBox rather than a standard TextBox, so how it parses and formats its
    ''' amount is decided by that class.
    ''' </summary>
    Friend WithEvents txtTotalSales1 As callarel.CurrencyTextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its txt prefix this is a ComboBox, so its value is read through Text, SelectedItem
    ''' or SelectedValue.
    ''' </summary>
    Friend WithEvents txtSendAddress As System.Windows.Forms.ComboBox
    Friend WithEvents plAccMsg As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnDespatch As System.Windows.Forms.Button
    ''' <summary>
    ''' A RichTextBox gives plain text through Text and formatted content through Rtf, and the two
    ''' are not interchangeable when saved.
    ''' </summary>
    Friend WithEvents txtComment As System.Windows.Forms.RichTextBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents cmbProofCategory As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents btnProofFilter As System.Windows.Forms.Button
    Friend WithEvents txtProofNameFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents cmbProofCategoryFilter As System.Windows.Forms.ComboBox
    Friend WithEvents tpCRM As System.Windows.Forms.TabPage
    ''' <summary>
    ''' WebBrowser navigation is asynchronous, so a page is only usable once DocumentCompleted has
    ''' fired, not when Navigate returns.
    ''' </summary>
    Friend WithEvents wbCrm As System.Windows.Forms.WebBrowser
    Friend WithEvents chkCalritroDealer As System.Windows.Forms.CheckBox
    Friend WithEvents grpCalritrologindetails As System.Windows.Forms.GroupBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents txtDealerCode As System.Windows.Forms.TextBox
    Friend WithEvents txtServerURL As System.Windows.Forms.TextBox
    Friend WithEvents btnCheckConnectivity As System.Windows.Forms.Button
    Friend WithEvents lblSharedAccountManager As System.Windows.Forms.Label
    Friend WithEvents chkSharedAccountManager As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkMergeInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents cmbVAT As System.Windows.Forms.ComboBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    ''' <summary>
    ''' rdoNet and rdoGross are two radio buttons; when they share a container, exactly one of them
    ''' can be checked at a time.
    ''' </summary>
    Friend WithEvents rdoNet As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGross As System.Windows.Forms.RadioButton
    Friend WithEvents Label75 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are grid column objects, not data; their names match data fields but a column is bound
    ''' to data only through its DataPropertyName.
    ''' </summary>
    Friend WithEvents IsApproved As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' A DataGridViewComboBoxColumn raises the grid's DataError event when a cell value is not in
    ''' its item list, so its lookup source has to be loaded before the grid data.
    ''' </summary>
    Friend WithEvents NetworkID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ConnectionTypeID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents AcceleratorID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents NetworkDealerCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bNetDealer As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' grCurrency groups the two currency radio buttons so that they exclude each other apart from
    ''' the Net/Gross pair.
    ''' </summary>
    Friend WithEvents grCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCurrecyCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrecyBase As System.Windows.Forms.RadioButton
    Friend WithEvents cbCreditCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents btnAddressSearch As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtAddressSearch As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents btnAddressValidation As System.Windows.Forms.Button
    Friend WithEvents txtHouseName As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like dtpIntroductionDate, always holds some date.
    ''' </summary>
    Friend WithEvents dtpProofValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents lnkDealerPriceBookHistory As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The two TabPage fields below are named with a tc prefix even though they are pages, not
    ''' TabControls.
    ''' </summary>
    Friend WithEvents tcDealerNetworks As System.Windows.Forms.TabControl
    Friend WithEvents tcVolumeBonus As System.Windows.Forms.TabPage
    Friend WithEvents tcPriceBook As System.Windows.Forms.TabPage
    Friend WithEvents pnlVolumeBonus As System.Windows.Forms.Panel
    Friend WithEvents pnlPriceBook As System.Windows.Forms.Panel
    Friend WithEvents dgvDealerPriceBook As System.Windows.Forms.DataGridView
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtProofName As System.Windows.Forms.TextBox
    Friend WithEvents lnkDealerSellingPriceBookCategory As System.Windows.Forms.LinkLabel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' Dealerlist and miCurrentElement, declared further down, hold the list these buttons step
    ''' through and the position in it; as an ArrayList index the position is valid only from 0 to
    ''' Count - 1, and reading outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Friend WithEvents chkReject As System.Windows.Forms.CheckBox
    Friend WithEvents lblReject As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectContact As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents dgvContactCommunication As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewContact As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    ''' <summary>
    ''' Four separate search boxes; each reads back as an empty string when left blank.
    ''' </summary>
    Friend WithEvents txtNameSearch As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailSearch As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneSearch As System.Windows.Forms.TextBox
    Friend WithEvents txtDesignationSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkActiveContacts As System.Windows.Forms.CheckBox
    Friend WithEvents lblDeleted As System.Windows.Forms.Label
    Friend WithEvents btnCusDelete As System.Windows.Forms.Button
    Friend WithEvents chkbActive As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Bank_Note As System.Windows.Forms.Label
    Friend WithEvents txt_BankNote As System.Windows.Forms.TextBox

#Region "Class variables declaration"
    ''' <summary>
    ''' Ends with a space, so text appended to it reads as a separate word.
    ''' </summary>
    Private Const MISSINGFILEDMSG As String = "Please enter "

    ''' <summary>
    ''' Integer starting at 0 before any value is stored.
    ''' </summary>
    Private iPreTabIndex As Integer

    ''' <summary>
    ''' These three flags start False when the form is created.
    ''' </summary>
    Private TriggeredByStopButton As Boolean
    Private mbDeleted As Boolean
    Private mbDeletedCustomer As Boolean

    'Variables used to hold the IDs for the element which we are dealing with

    Private miDealerID As Int32
    ''' <summary>
    ''' Record IDs start at 0 and stay 0 until code assigns them.
    ''' </summary>
    Private miPrimaryContactID As Int32
    Private miContactID As Int32
    Private miAddressID As Int32

    'used to hold the user who validated the customer
    Private miValidatedUser As Int32

    ' variables to hold datasets in underocating form

    Private mbIsBusinessCustomer As Boolean        'When no data loaded the value of this varible is unknown
    ''' <summary>
    ''' Each DataSet field is Nothing until assigned, so touching its Tables before the load step
    ''' throws NullReferenceException.
    ''' </summary>
    Private mdsDealer As DataSet
    Private mdsContact As DataSet
    Private mdsAddress As DataSet
    Private mdsAccelerator As DataSet
    Private mdsAccounts As DataSet
    Private mdsCommunicationType As DataSet
    Private mdsType As DataSet
    Private mdsAccountManger As DataSet
    Private mdsTitle As DataSet
    Private mdsContactComunication As DataSet
    Private mdsBank As DataSet
    Private mdsConnection As DataSet
    Private mdsTest As DataSet
    ''' <summary>
    ''' A DataRow stays tied to the table it came from; if the DataSet field is later given a new
    ''' DataSet, these rows still point into the old one.
    ''' </summary>
    Private mdrAddress As DataRow
    Private mdrDealer As DataRow

    'used to hold different groups of contacts separately
    Private mdsOtherContact As DataSet
    Private mdsCustomerHistory As DataSet
    Private mdsOtherCommunication As DataSet

    Private mds As DataSet
    Private mdsOrderDetails As DataSet

    Private mdsDealerNerwork As DataSet

    Private mdsDisplayContact As DataSet

    ''' <summary>
    ''' Visual Basic checks integer overflow by default, so incrementing either counter past
    ''' Int32.MaxValue throws OverflowException.
    ''' </summary>
    Private miAddressIncrement As Int32
    Private miContactIncrement As Int32

    'variables to hold datatypes in  advanced   form

    Private mbOnstop As Boolean
    Private mdsData As DataSet
    Private mdsDataLookups As DataSet
    Private bNoteLoaded As Boolean
    Private mdsAllEmployees As DataSet
    Private mdsAllEmployeeRoles As DataSet
    Private mbApproved As Boolean
    'used to indicate whether postcode is definately necesery one
    Private msPostcode As String
    ' Use to check whether lastname is changed 
    Private msLastName As String
    Private mbBySub As Boolean
    ''' <summary>
    ''' Service address, identifier, account and licence strings are Nothing until assigned; &amp;
    ''' treats Nothing as an empty string, and String.IsNullOrEmpty catches both cases.
    ''' </summary>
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

    ''' <summary>
    ''' A second set of the same four settings plus its own on/off flag, kept apart from the set
    ''' above.
    ''' </summary>
    Private msPostCodeInternationalAccountCode As String
    Private msPostCodeInternationalLicenceNumber As String
    Private msPostCodeInternationalServiceAddress As String
    Private msPostCodeInternationalSystemIdentifier As String
    Private mbUsePostCodeInternationalAutomation As Boolean

    ''' <summary>
    ''' Nothing until assigned, which = "" treats as equal under Visual Basic string comparison.
    ''' </summary>
    Private countryISOCode As String
    Private mboolInputchanges As Boolean
    Private mstrInibankSortcode As String
    Private mstrInibankAccNumber As String

#Region "Documentation Tab variables"
    Private imgLogo As Image
    ''' <summary>
    ''' Declared without an As clause, so in Visual Basic its type is Object rather than Size,
    ''' unlike sizePreviewMaxSize below.
    ''' </summary>
    Private sizeLogoViewMaxSize    'Maximum size the preview image can display
    Private ds As DataSet
    Private sizePreviewMaxSize As Size    'Maximum size the preview image can display
    Private imgProof As Image
    ''' <summary>
    ''' Nothing until a document is loaded; Length on it before then throws NullReferenceException.
    ''' </summary>
    Private pdfData As Byte()
    Private bPDF As Boolean
    Private sExtension As String
    Private dtProof As DataTable
    Private dtProofCustomer As DataTable
    Private dsProofEditEntry As DataSet
    Private dsBlank As DataSet
    ''' <summary>
    ''' Also declared with no As clause, so it is typed Object.
    ''' </summary>
    Private sizeThumbnail    'The width (and height) of the thumbnail
    Private oScanner As cImageScanner
    Private iProofID As Int32

    ''' <summary>
    ''' A DataView is a live view over its table, so rows added, removed or edited in the table show
    ''' through it, filtered by its RowFilter.
    ''' </summary>
    Private dvSearchData As DataView
    Private boolValidateBank As Boolean
#End Region    'Documentation Tab variables

#Region "Emails"
    ''' <summary>
    ''' Shared, so one value is seen by every frmDealer instance; two open forms writing it
    ''' overwrite each other.
    ''' </summary>
    Protected Shared sNote As String
    Private sEmail As String
    Private mSelfBillInvoiceFileName As String
    Private mSelfBillInvoiceDetailFileName As String
    ''' <summary>
    ''' Public, so code outside the form can read and set it.
    ''' </summary>
    Public bCancelOnStop As Boolean
    Private mIsFreeText As Boolean
    ''' <summary>
    ''' An array that is Nothing until assigned or ReDim'd; its Length cannot be read before that.
    ''' </summary>
    Private sEmailCC() As String
    Private mOtherContactNew As DataSet
    Private mOtherContactDetailNew As DataSet
    ''' <summary>
    ''' Another DataView, with the same live behaviour as dvSearchData.
    ''' </summary>
    Private dvOtherCon As DataView
    Private mdsSendAddress As DataSet
    Private ssubject As String
    Private sMsg As String
    Private tblRemittanceList As DataTable

    Private rptRemitList As Calritro.Reports.rptRemmitenceAdvice

#End Region    'Emails

    ' To store vat No
    Private strCompanyVatNo As String
    Private IsInt As Boolean
    Private sCRMurl As String

    ''' <summary>
    ''' Public and per instance, unlike the Shared sNote above despite the similar name.
    ''' </summary>
    Public sNNote As String

    Private bNoteEditRestricted As Boolean
#Region "Shared Account Manager Variables"
    ''' <summary>
    ''' The flag and DataSet for several account managers, matching chkSharedAccountManager.
    ''' </summary>
    Private mbSharedAccount As Boolean
    Private mdsSharedAccountManager As DataSet
#End Region
    ''' <summary>
    ''' Int32 starting at 0 until a currency ID is stored.
    ''' </summary>
    Private miBaseCurrency As Int32
    Private msRef As String
    Private mbSystemSettingDealerReferencePrefix As Boolean
    Private miFocusTab As Int32
    ''' <summary>
    ''' Per-field validation flags, all False when the form is created.
    ''' </summary>
    Private bFirstNameValidation As Boolean
    Private bMiddleNameValidation As Boolean
    Private blastNameValidation As Boolean
    Private bPostCodeValidation As Boolean
    Private bAddressLine1Validation As Boolean
    Private bAddressLine2Validation As Boolean
    Private bAddressLine3Validation As Boolean
    Private bAddressLine4Validation As Boolean
    Private bAddressLine5Validation As Boolean
    Private bCityValidation As Boolean
    Private bStateValidation As Boolean
    Private mbCustomerFormatting As Boolean

    ''' <summary>
    ''' A second set of per-field flags, separate from the validation flags above; each also starts
    ''' False.
    ''' </summary>
    Private bFirstNameFeildIsEmpty As Boolean
    Private bMiddleNameFeildIsEmpty As Boolean
    Private bLastNameFeildIsEmpty As Boolean
    Private bAddressline1FeildIsEmpty As Boolean
    Private bAddressline2FeildIsEmpty As Boolean
    Private bAddressline3FeildIsEmpty As Boolean
    Private bAddressline4FeildIsEmpty As Boolean
    Private bAddressline5FeildIsEmpty As Boolean
    Private bCityFeildIsEmpty As Boolean
    Private bStateFeildIsEmpty As Boolean
    'To check weather the postcode is mandatpry or not 
    Private bPostcodeNotMandatory As Boolean
    ''' <summary>
    ''' Nothing until a country table is assigned.
    ''' </summary>
    Private mdtCountry As DataTable
    'Currency
    Private CustomerCurrencyID As Int32
    ''' <summary>
    ''' Three FC-prefixed and three plain balances, held as Decimal so sums of money values keep
    ''' exact base-ten digits without binary rounding.
    ''' </summary>
    Private FCSalesLedgerBalance As Decimal
    Private FCPurchLedgerBalance As Decimal
    Private FCOutstandingBalance As Decimal
    Private SalesLedgerBalance As Decimal
    Private PurchLedgerBalance As Decimal
    Private OutstandingBalance As Decimal
    ''' <summary>
    ''' Each Copy field is a separate reference beside a same-named field above; they refer to
    ''' different data only if code assigns different DataSets to them.
    ''' </summary>
    Private mdsDealerCopy As DataSet
    Private mdsContactCopy As DataSet
    Private mdsAddressCopy As DataSet
    Private mdsContactComunicationCopy As DataSet
    Private mdsDealerNerworkCopy As DataSet
    Private mdsTypeCopy As DataSet
    Private mdsSharedAccountManagerCopy As DataSet
    Private mdsBankCopy As DataSet
    Private bIsClosed As Boolean

    Private bDisplayNameAndAddressDetailsFullCAPS As Boolean
    ''' <summary>
    ''' A third reference set for contacts and addresses, apart from both the main and the Copy
    ''' fields.
    ''' </summary>
    Private mdsContactOriginal As DataSet
    Private mdsAddressOriginal As DataSet
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Private bAdvancedTabAddressesLoaded As Boolean
    Private sOrganisationName As String

    Private bCheckCreditTerms As Boolean

    'for new dealer
    Private bNewDealer As Boolean

    ''' <summary>
    ''' Nothing until the proof categories are loaded.
    ''' </summary>
    Private dsProofCategory As DataSet
    ''' <summary>
    ''' A Bitmap holds GDI+ resources until Dispose is called.
    ''' </summary>
    Private noFile As Bitmap
    ' Dealer selling price Book variables
    Private dealerSellingPriceBookCategoryID As Integer
    ''' <summary>
    ''' A Date field defaults to DateTime.MinValue, not Nothing, so an unset value has to be tested
    ''' against that.
    ''' </summary>
    Private dealerSellingPriceBookEffectiveDate As Date
    ''' <summary>
    ''' Of a type from the wsPriceBookAPI proxy namespace, so its shape follows that service.
    ''' </summary>
    Private dealerPriceBookCategory As Calritro.View.Common.wsPriceBookAPI.BusinessObjectOutOfDealerPriceBookCategory
    ' Declare variable auth_wsPriceBookAPI 
    Private auth_wsPriceBookAPI As Calritro.View.Common.wsPriceBookAPI.Authentication
    ' Declare variable auth_wsUtility 
    Private auth_wsUtility As Calritro.View.Common.wsUtilityAPI.Authentication
    'list of look ups from API
    Private lAPILookUp As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData)

    'list of items from next and previous dealer buttons
    Private Dealerlist As ArrayList

    ' to determine current element in list
    Private miCurrentElement As Integer

    'Flag to check if form load is in progress
    Private isFormLoading As Boolean

    ' to store number of contacts of the customer
    Private intContactCount As Integer

    ''' <summary>
    ''' Nothing until a table is assigned.
    ''' </summary>
    Private mdtDisplayContactCommunication As System.Data.DataTable

    ' to store number of contact communicaiitons of the primary contact
    Private intPrimaryContactCommunicationCount As Integer

    ' Variable to hold previous state of DealerApproved checkbox
    Private mbPrvDealerApproved As Boolean

    'list to hold look up for purchase ledger currencies.
    Private lookupDataList As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData)

    'to select if the customer is inactive
    Private bDisplayInactive As Boolean

    Private mdsUsrGroupList As DataSet

    Private bAllowDealerLoginToMainSystem As Boolean

#End Region 'Class variables

End Class
