' Declares the designer controls of the partial form class frmSaleConnectionWizardMVNO, which
' inherits frmBase, together with the state its code keeps between calls. No methods or event
' handlers are written in this file, so nothing here sets the order in which these fields are
' filled. Every field starts at its type default: False, 0, an empty Size, or Nothing for strings,
' arrays, lists, tables and datasets. Each field must be assigned before its members are used.
' Option Compare Text makes string comparisons written in this file, such as =, <>, Like and
' Select Case on strings, ignore case, so "ABC" = "abc" is True.
Option Compare Text

Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.PDFGenarator
Imports calritro.cardtransaction
Imports Spire.Pdf

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    'Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly read or replace these controls. WithEvents keeps
    ''' handlers declared with Handles attached to whatever object the field currently holds, so
    ''' assigning a new control moves those handlers onto it.
    ''' </summary>
    Friend WithEvents pnlCustomerSearch As Panel
    Friend WithEvents UcCustomerSearch1 As Calritro.View.UserControls.ucCustomerSearch
    Friend WithEvents pnlCustomerView As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents wbCustomerVIew As WebBrowser
    Friend WithEvents UcCustomerPanel2 As Calritro.View.UserControls.ucCustomerPanel
    Friend WithEvents pnlEditSearch As Panel
    Friend WithEvents btnSearchCustomer As Button
    Friend WithEvents btnEditCustomer As Button
    Friend WithEvents btnViewCustomer As Button
    Friend WithEvents lblDealValue As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents dtpProofValidTill As DateTimePicker
    Friend WithEvents Label22 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtProofName As TextBox
    ''' <summary>
    ''' The fully qualified type is the same Button type used by the other buttons, so all of them
    ''' raise the same events.
    ''' </summary>
    Friend WithEvents btnTransactionHistory As System.Windows.Forms.Button

#Region "Enums,Structures,Constants"

    Private mboolProvisionSucsess As Boolean

    Private sToolTipTitle As String

    'Set Connection Type
    Private iNetworkID As Integer
    Private iConnectionType As Integer
    Private bIsEditConnection As Boolean
    ''' <summary>
    ''' Dim at class level declares a Private field, so iSaleOrderID has the same access as the
    ''' Private fields around it.
    ''' </summary>
    Dim iSaleOrderID As Integer
    Private iConnectionID As Integer
    Private iConnectionDefinitionID As Integer
    Private iCustomerID As Integer
    Private iConnectionTypeID As Integer
    Private iServiceProviderID As Integer

    Private iConnectionDuration As Integer
    ''' <summary>
    ''' Size is a structure, so this field is never Nothing; until it is set it holds width 0 and
    ''' height 0.
    ''' </summary>
    Private sizePreviewMaxSize As Size

    Private bDisplayGP As Boolean
    Private bShowHandsetTariffMatrix As Boolean

    Private bAllowEditBankDetail As Boolean
    Private bAllowViewProofs As Boolean

#End Region

#Region "Variables"


    ''' <summary>
    ''' These DataTable fields start as Nothing, so reading Rows or Columns before a table is
    ''' assigned raises a NullReferenceException.
    ''' </summary>
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtSaleOrderItem As DataTable
    Private dtInsurance As DataTable
    Private dtCreditCheck As DataTable
    Private drSaleCustomer As DataRow

    Private tpPreviousTabPage As TabPages
    Private tpPreviousTabPageNew As String

    'Product Selection
    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtProductClass As DataTable
    ''' <summary>
    ''' Integer arrays start as Nothing, so Length or For Each on them fails until they are created.
    ''' ReDim Preserve iProductIDs(0) on a Nothing array still works and gives a one-element array
    ''' holding 0.
    ''' </summary>
    Private iProductIDs() As Integer
    Private iTrackableItemIDs() As Integer

    Private bIsLoadingConnection As Boolean

    Private strCreditClass As String

    Private bIsManualSale As Boolean

    Private dsTariffAndOptions As DataSet
    Private ptArrGlobal() As ReferenceData

    Private dsProofCategory As DataSet
    Private dsProofFieldValue As DataSet

    'Service Reference Data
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

    'Web Service Integration
    Private service As NetworkService
    Private netAuth As Authentication
    Private serAuth As Authentication

    Private strTarieffSupplierProductCode As String

    Private bNonMobileConnection As Boolean

    Private mboolWaitResponse As Boolean
    ''' <summary>
    ''' A string field that is still Nothing throws when an instance method such as Trim is called
    ''' on it, while the Visual Basic Len function returns 0 for it.
    ''' </summary>
    Private mstrNetworkSaleID As String

    'Vodafone AW web service integration
    Private mstrEbuisnessUID As String
    Private mstrEbuisnessPass As String
    Private mstrEBuisnessUrl As String
    Private mbooIsManualCreditCheck As Boolean

    ''' <summary>
    ''' This reference type starts as Nothing and is only usable after an EuFeeItem is assigned to
    ''' it.
    ''' </summary>
    Private mAdvancePaymentItem As EuFeeItem


#End Region

#Region "Common Variable"
    'Common
    Private mboolCurrentAddress As Boolean
    Private mboolPreviousAddress As Boolean
    Private mboolPreviousPreviousAddress As Boolean

#Region "Address Variable"


    'PreviousAddress
    Private mPreviousAddressLine1 As String
    Private mPreviousHouseName As String
    Private mPreviousAddressLine2 As String
    Private mPreviousAddressLine3 As String
    Private mPreviousAddressLine4 As String
    Private mPreviousCity As String
    Private mPreviousState As String
    Private mPreviousPostCode As String
    Private mPreviousCountry As String

    'PreviousPreviousAddress
    Private mPreviousPreviousAddressLine1 As String
    Private mPreviousPreviousHouseName As String
    Private mPreviousPreviousAddressLine2 As String
    Private mPreviousPreviousAddressLine3 As String
    Private mPreviousPreviousAddressLine4 As String
    Private mPreviousPreviousCity As String
    Private mPreviousPreviousState As String
    Private mPreviousPreviousPostCode As String
    Private mPreviousPreviousCountry As String

    'CurrentAddress
    Private mCurrentAddressLine1 As String
    Private mCurrentHouseName As String
    Private mCurrentAddressLine2 As String
    Private mCurrentAddressLine3 As String
    Private mCurrentAddressLine4 As String
    Private mCurrentCity As String
    Private mCurrentState As String
    Private mCurrentPostCode As String
    Private mCurrentCountry As String

#End Region

#Region "Customer Variable"

    Private mstrFirstName As String
    Private mstrSurName As String
    Private mstrInitials As String
    Private mstrMiddlename As String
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
    Private mintTotalMonthsTimeWithEmployer As Integer
    Private mintTotalMonthsTimeWithBank As Integer
    Private mintYearsTimeWithEmployer As Integer
    Private mintMonthsTimeWithEmployer As Integer

    'CurrentAddress
    Private mDateCurrentFrom As Integer
    Private mCurrentFrom As Integer
    Private mstrCurrentHouseNumber As String
    Private mstrCurrentPostCode As String
    Private mstrCurrentStreetName As String
    Private mstrCurrentTown As String
    Private mCurrentFullAddress As String

    'PreviousAddress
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


    'PreviousAddress
    Private mPreviousFrom As Integer
    Private mboolPreviuosAddressOverSeas As Boolean

    Private Paytype As String
    Private mPreviousCountryID As Integer


#End Region

#Region "Customer Common Variable"
    'Previous Previous Address
    Private mPreviousPreviousCountryID As Integer


    Private mintTotalMonthsatPreviousPreviousAddress As Integer
    Private mPreviousPreviousFrom As Integer

    Private mintYearsTimeatPreviousPreviousAddress As Integer
    Private mintMonthsTimeatPreviousPreviousAddress As Integer
    Private mstrPreviousHouseNumber As String
    Private mstrPreviousPostCode As String
    Private mstrPreviousStreetName As String
    Private mstrPreviousTown As String
    Private mPreviousFullAddress As String
    Private mboolPreviousPreviousAddressOverSeas As Boolean

    'Ebuisiness Variable
    Private mintEbuisnessProcessID As Integer
    Private mstrIntegratorID As String
    Private mstrSallerID As String
    Private mstrSallerPostcode As String
    Private mstrSallername As String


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

    Private mstrCurrentHouseName As String
    Private mstrPreviousHouseName As String
    Private mstrPreviousPreviousHouseName As String
    Private drMacthedAddress As DataRow
    Private mintRegisteredCustomerID As Integer
    Private mintRegisteredaddtionsCount As Integer


#End Region

#Region "CreditCheck Variable"

    Private mintCreditStatusID As Integer


#End Region

#End Region

#Region "MultipleAddress Variable"

    'For Multiple Address
    Private iUpgradeNetworkID As Integer
    Private intpTrackableItemID As Integer
    ''' <summary>
    ''' The list must be created with New before Add is called; calling Add or For Each while the
    ''' field is still Nothing raises a NullReferenceException.
    ''' </summary>
    Private lstMultipleAdd As List(Of Address)

#End Region

#Region "Proof Variable"

    Private dsProofHolder As DataSet

    Private dsProofEditEntry As DataSet

    ''' <summary>
    ''' Dim at class level makes both fields Private. The byte array is Nothing, not zero-length,
    ''' until data is assigned.
    ''' </summary>
    Dim pdfData As Byte()
    ''' <summary>
    ''' Image implements IDisposable. Assigning a new image to this field does not release the one
    ''' it held before; only a Dispose call does that.
    ''' </summary>
    Dim imgProof As Image
    Private dtProof As DataTable
    Private dtProofConnection As DataTable
    Private dtProofCustomer As DataTable
    Private dtProofFieldValue As DataTable


#End Region


    Private bRemainingDaysAdded As Boolean
    Private mboolNewCustomer As Boolean


    ''' <summary>
    ''' Arrays of DataRow hold references to rows that still belong to their tables, so edits made
    ''' through the table show through these arrays and the reverse.
    ''' </summary>
    Private mdrDeositItem() As DataRow

    Private oInsurance As Object

    Private mDepItemID As Integer
    Private drMatchedDepItem As DataRow
    Private drMatchedAdvancePaymentItem As DataRow

    ''' <summary>
    ''' Decimal keeps exact base-10 arithmetic, so 0.1D + 0.2D equals exactly 0.3D. The Double
    ''' equivalent, 0.1 + 0.2, comes out as 0.30000000000000004.
    ''' </summary>
    Private mDepAmt As Decimal

    ''' <summary>
    ''' Like the other lists, this one is Nothing until it is created, so code that checks Count
    ''' must make sure it exists first.
    ''' </summary>
    Private lstProofIDCreditCheck As List(Of Integer)

    Private iSelectedProductIDs() As Integer
    Private iSelectedTrackableItemIDs() As Integer

    Private mdsNonConnectableTrackableItem As DataSet

    Private dsProofField As DataSet
    Private dsProofFieldCopy As DataSet
    Private bRenDateFocused As Boolean
    Private mCurrentCountryID As Integer

    Private dtProofFieldValueClone As DataTable

    Private sSalesman As String

    Private miDealItemID As Integer
    Private miDealProductID As Integer
    Private drConDefi As DataRow()
    Private drConDefiComponent As DataRow()

    Private mdtCountry As DataTable

    Private iSelectedProofIDs() As Integer

    'MVNO
    Public MVNO_NETWORK_ID As Integer
    Public MVNO_EBUSINESS_PROCESS_ID As Integer

    Private tpo As TabPageOrder
    ''' <summary>
    ''' intMainTariffID is a public field starting at 0, so readers cannot tell "not yet set" from
    ''' an ID of 0 through this field alone.
    ''' </summary>
    Public intMainTariffID As Integer
    ''' <summary>
    ''' Shared gives one value for the whole process, not one per form. A note stored by one
    ''' instance is seen by every other instance and stays after the form closes, until some code
    ''' assigns it again.
    ''' </summary>
    Public Shared strInsuranceNote As String

End Class
