' Declares the state of a Windows Forms user control for entering and showing customer details.
' This includes its child controls, validation and empty-field flags, and copies of current,
' previous and previous-previous address values. It also holds datasets for customer, address,
' contact and bank data, postcode and bank lookup settings, and four events. The class is Partial,
' so every field here is visible to the class's other parts, and Public fields can also be read or
' set by any code holding an instance. Dispose releases the component container and then always
' runs the base UserControl cleanup.
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class's own dispose run even if disposing the component
        ' container throws, so the control's own resources are still released.
        Try
            ' disposing is False when the call comes from the finalizer, when other managed
            ' objects may already be finalized, so the container is only touched on an explicit
            ' Dispose; components stays Nothing when no component was added, hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this partial class attach handlers with Handles clauses; each
    ''' field is Nothing until a control is assigned, and assigning it is what wires those handlers.
    ''' </summary>
    Friend WithEvents pnlHoldersName As System.Windows.Forms.Panel
    Friend WithEvents pnlDurationBank As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' Public, unlike the Friend controls around it, so code in other assemblies that hosts the
    ''' panel can reach these buttons directly, not just code in this assembly.
    ''' </summary>
    Public WithEvents btnCustomerSearch As System.Windows.Forms.Button
    Public WithEvents btnCustomerEdit2 As System.Windows.Forms.Button
    Friend WithEvents flpAddressTypes As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblExMobile As System.Windows.Forms.Label
    Friend WithEvents lblDurationWithBank As System.Windows.Forms.Label
    ''' <summary>
    ''' These three combo boxes are Public as well, so their items and selection can be changed from
    ''' outside the assembly.
    ''' </summary>
    Public WithEvents cmbMaritalStatus As System.Windows.Forms.ComboBox
    Public WithEvents cmbResidentialStatus As System.Windows.Forms.ComboBox
    Public WithEvents cmbEmploymentType As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents txtNetworkReferenceNo As System.Windows.Forms.TextBox
    Public WithEvents txtBranchName As System.Windows.Forms.TextBox
    Public WithEvents txtBankName As System.Windows.Forms.TextBox
    Friend WithEvents lnkMore As System.Windows.Forms.LinkLabel
    Public WithEvents lnklblCustomerHistory As System.Windows.Forms.LinkLabel

    Friend WithEvents lblValSortCode As System.Windows.Forms.Label
    Friend WithEvents lblValAccountNumber As System.Windows.Forms.Label
    Friend WithEvents lblValBankName As System.Windows.Forms.Label
    Friend WithEvents lblValHoldersName As System.Windows.Forms.Label
    Friend WithEvents lblMarketingAllowed As System.Windows.Forms.Label
    Friend WithEvents lblValMktAllowed As System.Windows.Forms.Label
    Friend WithEvents PnlEENewBankDuration As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEEMonthsBank As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEEYearBank As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PnlMarketingPreferences As System.Windows.Forms.Panel
    Friend WithEvents chkViaUsageInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chkEEviaEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkEEViaText As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' A Public Const is fixed at compile time and can be used without an instance as
    ''' ucCustomerPanel.MISSINGFILEDMSG; it ends with a space, so a word concatenated after it reads
    ''' as a separate word.
    ''' </summary>
    Public Const MISSINGFILEDMSG As String = "Please enter customer "
#Region "Global Variable Declaration"

#Region "Connection Wizard Related Variables"
    ''' <summary>
    ''' These controls are private and not WithEvents, so Handles clauses cannot target them and any
    ''' event handlers for them have to be attached with AddHandler.
    ''' </summary>
    Private tcConnectionWizard As TabControl
    Private btnProofViewFullSize As Button
    Private picProofPreview As PictureBox
    Private txtProofName As TextBox
    Private txtProofDescription As TextBox
    Private cmbProofType As ComboBox
    Private chkProofShowPrevious As CheckBox
    Private dgvProof As DataGridView
    Private dgvProofField As DataGridView
    ''' <summary>
    ''' Not the same field as the Public WithEvents btnCustomerEdit2 declared earlier, which is the
    ''' one outside code can reach; the two fields can refer to different buttons.
    ''' </summary>
    Private btnCustomerEdit As Button
    Private optDirectDebit As ComboBox


#End Region

#Region "Address Details Validating Flags"
    ''' <summary>
    ''' Each flag starts False, as every Boolean field does in Visual Basic, until code sets it.
    ''' </summary>
    Public bFirstNameValidation As Boolean
    Public bMiddleNameValidation As Boolean
    Public blastNameValidation As Boolean
    Public bPostCodeValidation As Boolean
    Public bAddressLine1Validation As Boolean
    Public bHouseNameValidation As Boolean
    Public bAddressLine2Validation As Boolean
    Public bAddressLine3Validation As Boolean
    Public bAddressLine4Validation As Boolean
    Public bAddressLine5Validation As Boolean
    Public bCityValidation As Boolean
    Public bStateValidation As Boolean
#End Region

#Region " All Fields are feeling as empty "

    ''' <summary>
    ''' Kept apart from the validation flags above; nothing in these declarations ties the two sets
    ''' together, so a field's empty flag and its validation flag can be set independently.
    ''' </summary>
    Public bFirstNameFeildIsEmpty As Boolean
    Public bMiddleNameFeildIsEmpty As Boolean
    Public bLastNameFeildIsEmpty As Boolean
    Public bAddressline1FeildIsEmpty As Boolean
    Public bHouseNameFeildIsEmpty As Boolean
    Public bAddressline2FeildIsEmpty As Boolean
    Public bAddressline3FeildIsEmpty As Boolean
    Public bAddressline4FeildIsEmpty As Boolean
    Public bAddressline5FeildIsEmpty As Boolean
    Public bCityFeildIsEmpty As Boolean
    Public bStateFeildIsEmpty As Boolean

    '' Boolean variable to set the marketing allowed combo selection if it has null.
    Public bMarketingAllowedCheckedAuto As Boolean
#End Region

#Region "Existing Customer"
    ''' <summary>
    ''' Nothing until assigned; a DataRow reference stays attached to its DataTable, so edits made
    ''' through it change that table's data.
    ''' </summary>
    Public drSaleCustomer As DataRow
    ''' <summary>
    ''' Private, so outside code cannot set the customer ID directly; it starts at 0.
    ''' </summary>
    Private iCustomerID As Integer
#End Region

#Region " Connection Wizard Changes"
    Public bAllowEditBankDetail As Boolean
#End Region

#Region " Current - previous - previouspervious encated address"
    ''' <summary>
    ''' In a Visual Basic declaration list the trailing As String applies to every name on the line,
    ''' so all seven fields are Strings and start as Nothing, not as empty strings.
    ''' </summary>
    Public mCurrentAddressLine1, mCurrentHouseName, mCurrentAddressLine2, mCurrentAddressLine3, mCurrentAddressLine4, mCurrentAddressLine5, mCurrentFullAddress As String
    ''' <summary>
    ''' Same pattern as the line above: seven String fields, each Nothing until assigned.
    ''' </summary>
    Public mPreviousAddressLine1, mPreviousHouseName, mPreviousAddressLine2, mPreviousAddressLine3, mPreviousAddressLine4, mPreviousAddressLine5, mPreviousFullAddress As String
    ''' <summary>
    ''' Seven more String fields under the single As String, again starting as Nothing.
    ''' </summary>
    Public mPreviousPreviousAddressLine1, mPreviousPreviousHouseName, mPreviousPreviousAddressLine2, mPreviousPreviousAddressLine3, mPreviousPreviousAddressLine4, mPreviousPreviousAddressLine5, mPreviousPreviousFullAddress As String

    Public mCurrentCity, mCurrentState, mCurrentPostCode As String

    '' Hold sthe previous Address City, State and Post code
    Public mPreviousCity, mPreviousState, mPreviousPostCode As String
    Public mPreviousPreviousCity, mPreviousPreviousState, mPreviousPreviousPostCode As String

    '' Holes the current address type values.
    Public mCurrentAddressTypeID As Integer
    Public mCurrentCountryID As Integer
    Public mCurrentbDefault As Boolean
    Public mCurrentFrom As Integer
    Public mboolCurrentAddress As Boolean

    '' Holes the previous address type values.
    Public mPreviousAddressTypeID As Integer
    Public mPreviousCountryID As Integer
    Public mPreviousbDefault As Boolean
    Public mPreviousFrom As Integer
    Public mboolPreviousAddress As Boolean

    '' Holds the previous previous address type values.
    Public mPreviousPreviousAddressTypeID As Integer
    Public mPreviousPreviousCountryID As Integer
    ''' <summary>
    ''' Named mPreviousbPreviousDefault rather than following the mPreviousPrevious prefix of its
    ''' neighbours, so a search for mPreviousPrevious will not find it.
    ''' </summary>
    Public mPreviousbPreviousDefault As Boolean
    Public mPreviousPreviousFrom As Integer
    Public mboolPreviousPreviousAddress As Boolean


#End Region

#Region " Declare the dataset variables"

    '' Holds the data set of customer details and contact details
    Public mdsCustomer, mdsAddress, mdsContact, mdsType, mdsContactComunication, mdsCustomerReturn As DataSet

    '' Holds the customer contact ID, addressID and previous adress ID
    Public miContactID, miAddressID, miPreviousAddressID, miPreviousPreviousAddressID As Integer
    '' Declaration of customer reference  number
    Public mstrCustomerRefNum As String
    ''' <summary>
    ''' Private, unlike the other fields in this region, so only code in this class can change it;
    ''' it starts False.
    ''' </summary>
    Private mboolNewCustomer As Boolean
    ''' <summary>
    ''' Declared on its own line, apart from the other datasets, but like them it is Nothing until a
    ''' DataSet is assigned.
    ''' </summary>
    Public mdsBank As DataSet

#End Region

#Region "Customer Network Reference"
    Public dsCustomerNetwork As DataSet
#End Region

#Region "Post Code Validation"

    ''' <summary>
    ''' A separate field from mbBankValid declared further down; both start False and nothing here
    ''' links them, so setting one leaves the other unchanged.
    ''' </summary>
    Public mbBankValided As Boolean


    ''' <summary>
    ''' The three automation switches default to False. Each sits beside its own service address,
    ''' system identifier, account code and licence number strings below: one set for postcode, one
    ''' for international postcode and one for bank lookups.
    ''' </summary>
    Public mbUsePostCodeAutomation As Boolean
    Public mbUsePostCodeInternationalAutomation As Boolean
    Public mbUseBankInfoAutomation As Boolean

    ''' <summary>
    ''' String settings start as Nothing, not empty strings, until code assigns them.
    ''' </summary>
    Public msPostCodeServiceAddress As String
    Public msPostCodeSystemIdentifier As String
    Public msPostCodeAccountCode As String
    Public msPostCodeLicenceNumber As String
    Public msPostCodeInternationalServiceAddress As String
    Public msPostCodeInternationalSystemIdentifier As String
    Public msPostCodeInternationalAccountCode As String
    Public msPostCodeInternationalLicenceNumber As String
    Public msBankServiceAddress As String
    Public msBankSystemIdentifier As String
    Public msBankAccountCode As String
    Public msBankLicenceNumber As String

#End Region

#Region " Bank details change from New Sale screen"

    '' Bool Variable, holds the status of the Bank details change in the new account from New Sale screen.
    Public mboolChangeInputs As Boolean
    Public mstrInitialSortcode As String
    Public mstrInitialAccountNumber As String
    Public mboolBankdetailsChange As Boolean

    Public mboolIsNotNewAccount As Boolean
    Public mbBankValid As Boolean
    Public mboolIsInitialAcountDetailsChange As Boolean

#End Region

#Region " User rights"

    Public mboolUserRights As Boolean

#End Region

    Public mdtCountry As DataTable
    Public mdsLookup As DataSet
    Public imgProof As Image
    Public iProofID As Integer
    Public dsProofHolder As DataSet
    Public bIsEditConnection As Boolean
    ''' <summary>
    ''' As with the address lines, the single As DataTable covers all four names, so each is a
    ''' DataTable reference starting as Nothing.
    ''' </summary>
    Public dtProof, dtProofConnection, dtProofCustomer, dtProofFieldValue As DataTable
    Public iConnectionID As Integer
    Public strTMobileProofID As String
    Public bMobilePhoneEmailMandetory As Boolean

    Public mintResidentialStatusID As Integer
    Public mintMaritalStatusID As Integer
    Public mintEmploymentStatusID As Integer
    '' holds the business process id value
    Public intEBusinessProcessID As Integer

#Region "EE Variables"

    ''' <summary>
    ''' The total-month integers sit beside separate years and months fields for the employer, the
    ''' bank and each address; nothing in these declarations ties a total to its years and months,
    ''' so each value must be set on its own.
    ''' </summary>
    Public mintTotalMonthsTimeWithEmployer As Integer
    Public mintTotalMonthsatCurrentAddress As Integer
    Public mintTotalMonthsatPreviousAddress As Integer
    Public mintTotalMonthsatPreviousPreviousAddress As Integer

    ''' <summary>
    ''' Both overseas flags start False until code sets them.
    ''' </summary>
    Public mboolPreviuosAddressOverSeas As Boolean
    Public mboolPreviousPreviousAddressOverSeas As Boolean


    Public mintTitleID As Integer
    Public mstrFirstName As String
    Public mstrSurName As String
    Public mstrInitials As String
    Public mstrMiddlename As String
    ''' <summary>
    ''' Held as a String, not a Date, so its format depends entirely on the code that fills it.
    ''' </summary>
    Public mstrDateofBirth As String
    Public mstrGender As String
    Public mstrEmail As String
    Public mstrPhoneNumber As String
    Public mintEmploymentTypeID As Integer
    Public mintTotalMonthsTimeWithBank As Integer
    Public mintYearsTimeWithEmployer As Integer
    Public mintMonthsTimeWithEmployer As Integer
    Public mintMonthsTimeWithBank As Integer
    Public mintYearsTimeWithBank As Integer
    '' Current Address
    Public mstrCurrentHouseNumber As String
    Public mstrCurrentPostCode As String
    Public mstrCurrentTown As String
    Public mstrCurrentStreetName As String
    Public mDateCurrentFrom As Integer
    Public mintYearsTimeatCurrentAddress As Integer
    Public mintMonthsTimeatCurrentAddress As Integer

    '' Previous Address
    Public mstrPreviousHouseNumber As String
    Public mstrPreviousPostCode As String
    Public mstrPreviousTown As String
    Public mstrPreviousStreetName As String
    Public mintYearsTimeatPreviousAddress As Integer
    Public mintMonthsTimeatPreviousAddress As Integer
    '' Previous Address
    Public mstrPreviousPreviousHouseNumber As String
    Public mstrPreviousPreviousPostCode As String
    Public mstrPreviousPreviousTown As String
    Public mstrPreviousPreviousStreetName As String
    Public mintYearsTimeatPreviousPreviousAddress As Integer
    Public mintMonthsTimeatPreviousPreviousAddress As Integer
#End Region
    Public Paytype As String

#End Region
    Public bPostcodeNotMandatory As Boolean
#Region "User Defined Property declaration"

    Public mstrBankName As String
    Public mstrBranchName As String
    Public mstrBankPostCode As String
    Public mstrBankAddress1 As String
    Public mstrBankAddress2 As String
    Public mstrBankAddress3 As String
    Public mstrBankAddress4 As String
    Public mstrBankCity As String
    Public mstrBankState As String

#End Region

    ''To notify Mandotory fields is not set on Customer Details
    Public bCustomerMandetoryFieldValidation As Boolean
    Public tCustomerFieldValidationLevel As CustomerFieldValidationLevel

    Public dtConnection As DataTable
    Public dtConnectionDefinition As DataTable
    Public iConnectionDefinitionID As Integer


    Public bDisplayNameAndAddressDetailsFullCAPS As Boolean
    Private bClickedMoreInfo As Boolean

    Private iNetworkID As Integer
    Private Const EE_NETWORK_ID As Integer = 21
    Private Const EE_EBUSINESS_PROCESS_ID As Integer = 14
    ''' <summary>
    ''' Arrays of Control start as Nothing, not as empty arrays, so reading Length or looping over
    ''' one before it is assigned throws a NullReferenceException.
    ''' </summary>
    Private OwnsCreditCardCombo As Control()
    Private ExistingCustomerchk As Control()
    Private ExistingPhonetxt As Control()
    Private PreviousAddressValidated As Boolean
    Private PreviousPreviousAddressValidated As Boolean
    Private CurrentAddressValidated As Boolean

    Private bAddressValidationMessagePrompeted As Boolean
    Private iAddressValidationMessagePrompetedCustomerID As Integer


    'ID:0188 EE marketing preference variables moved to here from designer
    Public mboolAllowEEtoCommunicateViaText As Boolean
    Public mboolAllowEEtoCommunicateViaEmail As Boolean
    Public mboolbAllowEEtoCommunicateViaUsageInformation As Boolean
    Private bDoNotValidateCityWithCutomerMandetoryFields As Boolean
    Public sApplicationName As String

    Public mbCustomerFormatting As Boolean

    ''' <summary>
    ''' Private, so the chosen eNetwork value and the three show flags below can only be changed by
    ''' code inside this class; the flags start False.
    ''' </summary>
    Private enumNetwork As eNetwork
    Private mShowExistingCustomertoTheNetwork As Boolean
    Private mShowOwnsCreditCard As Boolean
    Private mShowExistingMobileNumber As Boolean

#Region "Events"
    ''' <summary>
    ''' Only code in this class can raise these events with RaiseEvent; handlers receive the
    ''' standard sender and EventArgs pair, and raising an event with no handler attached does
    ''' nothing.
    ''' </summary>
    Public Event CustomerSearch As EventHandler
    Public Event NewCustomer As EventHandler
    Public Event MoreInfo As EventHandler
    Public Event CustomerHistoryClicked As EventHandler
#End Region

End Class
