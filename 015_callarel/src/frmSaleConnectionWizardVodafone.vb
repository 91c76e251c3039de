' Declares the state of a connection-sale form that inherits frmBase: designer controls for
' connection options, agreement references, connection and billing dates, notes, credit limits,
' proof grids and insurance, then plain fields for IDs, lookup DataTables and DataSets,
' web-service settings and the customer's personal, employment, bank and address details. Option
' Compare Text makes string comparisons written with =, <>, Like and Select Case in this file
' ignore letter case, so "ABC" = "abc" is True here. The controls are declared WithEvents, so
' handlers can attach to them through Handles clauses. No field has an initializer, so each starts
' at its type default: 0, False, or Nothing for references and arrays.
Option Compare Text
Imports System.Data.SqlClient
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Web.Services.Protocols
Imports Calritro.PDFGenarator
Imports Calritro.View.Common.wsReference
Imports calritro.cardtransaction
Imports CalriTro.View.Common.wsPointEposServices
Imports Calritro.View.Common
Imports callarel.mCustomer
Imports callarel.mCommon
Imports Calritro.View.Common.wsInsurance

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A FlowLayoutPanel places its child controls one after another and reflows them, so a child
    ''' panel that is made invisible takes no space and leaves no gap.
    ''' </summary>
    Friend WithEvents flpOptions As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlRegisterConnectionAutomatically As System.Windows.Forms.Panel
    Friend WithEvents chkRegisterConectionAutomaticaly As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOverrrideHTRestriction As System.Windows.Forms.Panel
    Friend WithEvents chkOverrideHandsetTariffRestrictions As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' chkRegisterConAuto and chkOverrideHTRestrictions are separate controls from
    ''' chkRegisterConectionAutomaticaly and chkOverrideHandsetTariffRestrictions above, so setting
    ''' Checked on one pair does not change the other.
    ''' </summary>
    Friend WithEvents chkRegisterConAuto As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverrideHTRestrictions As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A DateTimePicker's Value always holds a Date and is never Nothing, so "no date chosen" can't
    ''' be read from Value alone; with ShowCheckBox enabled, the Checked property carries that state
    ''' instead.
    ''' </summary>
    Friend WithEvents dtpPACExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmdOtherNetworks As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTariffType As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents dtpEstimatedActivationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtPACNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtExistingPortPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents flpConnectionDetails As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpAgreementReference As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpAgreementRef As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlAgreementRef As System.Windows.Forms.Panel
    Friend WithEvents pnlAltAgreementRef As System.Windows.Forms.Panel
    Friend WithEvents txtAgreementReferenceNo As System.Windows.Forms.TextBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtAlternativeAgreementReferenceNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAltReference As System.Windows.Forms.Label
    Friend WithEvents pnlUserName As System.Windows.Forms.Panel
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents flpConnectionDate As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlConDate As System.Windows.Forms.Panel
    Friend WithEvents pnlConRenewalDate As System.Windows.Forms.Panel
    Friend WithEvents dtpConnectionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtpConnectionRenewalDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents pnlBillingDate As System.Windows.Forms.Panel
    Friend WithEvents DtpBillingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents pnlNote As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtCreditLimit1 and txtCreditLimit below are two distinct CurrencyTextBox instances, as are
    ''' dgvPrevProofs and dgvPreviousProofs, so code that reads one does not see what was entered
    ''' into the other.
    ''' </summary>
    Friend WithEvents txtCreditLimit1 As callarel.CurrencyTextBox
    Friend WithEvents dgvPrevProofs As System.Windows.Forms.DataGridView
    Friend WithEvents lblGP As System.Windows.Forms.Label
    Friend WithEvents pnlInsurance As System.Windows.Forms.Panel
    Friend WithEvents cmbInsurance As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnViewInsurance As System.Windows.Forms.Button
    Friend WithEvents txtCreditLimit As callarel.CurrencyTextBox
    Friend WithEvents dgvPreviousProofs As System.Windows.Forms.DataGridView
    Friend WithEvents UcCustomerPanel2 As Calritro.View.UserControls.ucCustomerPanel
    Friend WithEvents DsCommon1 As Calritro.View.StaffCommission.dsCommon

    ''' <summary>
    ''' At class level Dim declares a Private field, the same access as the fields marked Private
    ''' further down. These Integer IDs read 0 until assigned, so a 0 cannot be told apart from an
    ''' ID that was never set.
    ''' </summary>
    Dim iNetworkID As Integer
    Dim iConnectionType As Integer
    Dim bIsEditConnection As Boolean
    Dim iSaleOrderID As Integer
    Dim iConnectionID As Integer
    Dim iConnectionDefinitionID As Integer
    Dim iCustomerID As Integer
    Dim iConnectionTypeID As Integer
    Dim iServiceProviderID As Integer
    Dim iConnectionDuration As Integer
    ''' <summary>
    ''' Size is a structure, so this field starts with zero width and height rather than Nothing.
    ''' </summary>
    Dim sizePreviewMaxSize As Size
    Dim bDisplayGP As Boolean
    Dim bShowHandsetTariffMatrix As Boolean
    Dim bAllowEditBankDetail As Boolean
    Dim bAllowViewProofs As Boolean
    ''' <summary>
    ''' DataTable fields are Nothing until a table is assigned, so reading Rows or Columns before
    ''' then raises a NullReferenceException.
    ''' </summary>
    Dim dtConnection As DataTable
    Dim dtConnectionComponent As DataTable
    Dim dtSaleOrderDetail As DataTable
    Dim dtSaleOrderItem As DataTable
    Dim dtInsurance As DataTable
    Private dtCreditCheck As DataTable
    Dim drSaleCustomer As DataRow

    '// Mandetory Field configuration 

    ' //Changed from sales lookup to enum 
    Dim tpPreviousTabPage As TabPages

    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtProductClass As DataTable
    ''' <summary>
    ''' Arrays declared without bounds start as Nothing, not empty, so Length or UBound on them
    ''' throws until an array is assigned.
    ''' </summary>
    Private iProductIDs() As Integer
    Private iTrackableItemIDs() As Integer
    Private bIsLoadingConnection As Boolean
    Private strCreditClass As String
    Private bIsManualSale As Boolean


    Private dsTariffAndOptions As System.Data.DataSet
    Private ptArrGlobal() As ReferenceData

    Dim dsProofCategory As DataSet
    Dim dsProofFieldValue As DataSet
    ''' <summary>
    ''' Both automation flags start False. The postcode and bank groups below each hold the same
    ''' four string settings: service address, system identifier, account code and licence number.
    ''' </summary>
    Dim mbUsePostCodeAutomation As Boolean
    Dim mbUseBankInfoAutomation As Boolean
    Dim msPostCodeServiceAddress As String
    Dim msPostCodeSystemIdentifier As String
    Dim msPostCodeAccountCode As String
    Dim msPostCodeLicenceNumber As String
    Dim msBankServiceAddress As String
    Dim msBankSystemIdentifier As String
    Dim msBankAccountCode As String
    Dim msBankLicenceNumber As String
    Dim mboolCreditCheckSucsess As Boolean

    Private iProductClassID As Integer
    Dim bStopValidateDate As Boolean

    Dim service As NetworkService
    ''' <summary>
    ''' These strings are Nothing until assigned. The &amp; operator treats Nothing as an empty
    ''' string, but calling a method such as Trim on one throws.
    ''' </summary>
    Dim strWsWelsaNoNetwrokServiceURL As String
    Dim strWsWelsaNoNetwrokServiceUserName As String
    Dim strWsWelsaNoNetwrokServicePassword As String
    ''' <summary>
    ''' netAuth and serAuth are two independent Authentication references, each Nothing until an
    ''' object is assigned.
    ''' </summary>
    Dim netAuth As Authentication
    Dim serAuth As Authentication
    Dim strTarieffSupplierProductCode As String
    Dim bNonMobileConnection As Boolean
    Dim mboolWaitResponse As Boolean
    Dim mstrNetworkSaleID As String
    Dim mstrEbuisnessUID As String
    Dim mstrEbuisnessPass As String
    Dim mstrEBuisnessUrl As String
    Dim mbooIsManualCreditCheck As Boolean

    Dim mboolCurrentAddress As Boolean
    Dim mboolPreviousAddress As Boolean
    Dim mboolPreviousPreviousAddress As Boolean
    Dim mPreviousAddressLine1 As String
    Dim mPreviousHouseName As String
    Dim mPreviousAddressLine2 As String
    Dim mPreviousAddressLine3 As String
    Dim mPreviousAddressLine4 As String
    Dim mPreviousCity As String
    Dim mPreviousState As String
    Dim mPreviousPostCode As String
    Dim mPreviousCountry As String

    Dim mPreviousPreviousAddressLine1 As String
    Dim mPreviousPreviousHouseName As String
    Dim mPreviousPreviousAddressLine2 As String
    Dim mPreviousPreviousAddressLine3 As String
    Dim mPreviousPreviousAddressLine4 As String
    Dim mPreviousPreviousCity As String
    Dim mPreviousPreviousState As String
    Dim mPreviousPreviousPostCode As String
    Dim mPreviousPreviousCountry As String

    Dim mCurrentAddressLine1 As String
    Dim mCurrentHouseName As String
    Dim mCurrentAddressLine2 As String
    Dim mCurrentAddressLine3 As String
    Dim mCurrentAddressLine4 As String
    Dim mCurrentCity As String
    Dim mCurrentState As String
    Dim mCurrentPostCode As String
    Dim mCurrentCountry As String
    Dim mstrFirstName As String
    Dim mstrSurName As String
    Dim mstrInitials As String
    Dim mstrMiddlename As String
    Dim mstrDateofBirth As String
    Dim mstrGender As String
    Dim mstrEmail As String
    Dim mstrPhoneNumber As String
    Dim mstrTitle As String
    Dim mintTitleID As Integer
    Dim mintResidentialStatusID As Integer
    Dim mintEmploymentTypeID As Integer
    Dim mintEmploymentStatusID As Integer
    Dim mintMaritalStatusID As Integer

    ''' <summary>
    ''' Total-month counts are kept alongside separate year and month fields for employer, bank and
    ''' each address period. Because they are independent fields, changing one never recomputes the
    ''' others.
    ''' </summary>
    Dim mintTotalMonthsTimeWithEmployer As Integer
    Dim mintTotalMonthsTimeWithBank As Integer

    Dim mintYearsTimeWithEmployer As Integer
    Dim mintMonthsTimeWithEmployer As Integer
    Dim mDateCurrentFrom As Integer
    Dim mCurrentFrom As Integer
    ''' <summary>
    ''' A second set of current, previous and previous-previous fields (house number, post code,
    ''' street name, town, full address) sits beside the address-line groups, with a separate
    ''' house-name field for each period. mstrCurrentPostCode and mCurrentPostCode are therefore
    ''' distinct fields.
    ''' </summary>
    Dim mstrCurrentHouseNumber As String
    Dim mstrCurrentPostCode As String
    Dim mstrCurrentStreetName As String
    Dim mstrCurrentTown As String
    Dim mCurrentFullAddress As String

    Dim mstrPreviousPreviousHouseNumber As String
    Dim mstrPreviousPreviousPostCode As String
    Dim mstrPreviousPreviousStreetName As String
    Dim mstrPreviousPreviousTown As String
    Dim mPreviousPreviousFullAddress As String
    Dim mintTotalMonthsatCurrentAddress As Integer
    Dim mintYearsTimeatCurrentAddress As Integer
    Dim mintMonthsTimeatCurrentAddress As Integer


    Dim mintYearsTimeatPreviousAddress As Integer
    Dim mintMonthsTimeatPreviousAddress As Integer
    Dim mintTotalMonthsatPreviousAddress As Integer
    Dim mintYearsTimeWithBank As Integer
    Dim mintMonthsTimeWithBank As Integer
    Dim mPreviousFrom As Integer
    Dim mboolPreviuosAddressOverSeas As Boolean
    Dim Paytype As String
    Dim mPreviousCountryID As Integer
    Dim mPreviousPreviousCountryID As Integer
    Dim mintTotalMonthsatPreviousPreviousAddress As Integer
    Dim mPreviousPreviousFrom As Integer
    Dim mintYearsTimeatPreviousPreviousAddress As Integer
    Dim mintMonthsTimeatPreviousPreviousAddress As Integer

    Dim mstrPreviousHouseNumber As String
    Dim mstrPreviousPostCode As String
    Dim mstrPreviousStreetName As String
    Dim mstrPreviousTown As String
    Dim mPreviousFullAddress As String
    Dim mboolPreviousPreviousAddressOverSeas As Boolean
    Dim mintEbuisnessProcessID As Integer
    Dim mstrIntegratorID As String
    Dim mstrSallerID As String
    Dim mstrSallerPostcode As String
    Dim mstrSallername As String
    ''' <summary>
    ''' Each of these DataSet fields is a separate reference and is Nothing until assigned.
    ''' </summary>
    Dim mdsCustomer As DataSet
    Dim mdsAddress As DataSet
    Dim mdsContact As DataSet
    Dim mdsType As DataSet
    Dim mdsContactComunication As DataSet
    Dim mdsCustomerReturn As DataSet
    Dim mdsBank As DataSet
    Dim mintRegisterdHandsetID As Integer
    Dim mintRegisterdTariffID As Integer
    Dim mboolPrePayRegisterSucess As Boolean
    Dim mstrCurrentHouseName As String
    Dim mstrPreviousHouseName As String
    Dim mstrPreviousPreviousHouseName As String
    Dim drMacthedAddress As DataRow
    Dim mintRegisteredCustomerID As Integer
    Dim mintRegisteredaddtionsCount As Integer
    Dim mintCreditStatusID As Integer

    Dim iUpgradeNetworkID As Integer

    Dim intpTrackableItemID As Integer

    ''' <summary>
    ''' lstMultipleAdd is Nothing until a New List is assigned, so Add or Count on it throws before
    ''' then.
    ''' </summary>
    Dim lstMultipleAdd As List(Of Address)

    Dim dsProofHolder As DataSet
    Dim dsProofEditEntry As DataSet
    ''' <summary>
    ''' pdfData and imgProof start as Nothing. Image implements IDisposable, so an image that is
    ''' replaced keeps its resources until Dispose is called or it is collected.
    ''' </summary>
    Dim pdfData As Byte()
    Dim imgProof As Image
    Private dtProof As DataTable
    Private dtProofConnection As DataTable
    Private dtProofCustomer As DataTable
    Private dtProofFieldValue As DataTable
    Dim bRemainingDaysAdded As Boolean
    Dim mboolNewCustomer As Boolean
    Dim mdrDeositItem() As DataRow
    Dim oInsurance As Object
    Dim mDepItemID As Integer
    Dim drMatchedDepItem As DataRow
    ''' <summary>
    ''' Decimal stores values in base ten, so money amounts such as 0.10 + 0.20 sum exactly to 0.30
    ''' without binary rounding error.
    ''' </summary>
    Dim mDepAmt As Decimal
    ''' <summary>
    ''' An unassigned Date field reads as Date.MinValue, not Nothing.
    ''' </summary>
    Dim dteBillingdate As Date
    Dim strPhoneNoSimCard As String
    Dim strIMEI As String
    Dim strSerialNo As String
    Dim strHandsetName As String
    Dim strSimCardComponent As String

    Private lstProofIDCreditCheck As List(Of Integer)

    ''' <summary>
    ''' Because this field is Public, other code holding a reference to the form can read or set
    ''' intMainTariffID directly.
    ''' </summary>
    Public intMainTariffID As Integer
    Dim iSelectedProductIDs() As Integer
    Dim iSelectedTrackableItemIDs() As Integer
    Private mdsNonConnectableTrackableItem As DataSet

    ''' <summary>
    ''' dsProofField and dsProofFieldCopy are separate fields. Whether they refer to distinct
    ''' DataSets depends on what is assigned to each.
    ''' </summary>
    Private dsProofField As DataSet
    Private dsProofFieldCopy As DataSet

    Private bRenDateFocused As Boolean
    Dim mCurrentCountryID As Integer
    Private dtProofFieldValueClone As DataTable

    Dim sSalesman As String

    Dim miDealItemID As Integer
    Dim miDealProductID As Integer

    ''' <summary>
    ''' This field is Shared, so one value belongs to the class as a whole. Every instance of this
    ''' form reads and writes the same note, and the value outlives any closed form until the
    ''' application ends or code changes it.
    ''' </summary>
    Public Shared strInsuranceNote As String

End Class
