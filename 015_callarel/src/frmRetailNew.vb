' Option Compare Text makes string =, <>, <, > and Like in this file ignore letter case under the
' current culture's text order, so "ABC" = "abc" is True. The rest declares a retail sale form
' derived from frmBase. It has WithEvents control fields for the welcome-letter, kit fund, MRC and
' voucher sections, plus form-level state: DataTables for sale orders, inventory, connections and
' invoices, running totals, print flags and prepay selections. No logic runs here, so fields hold
' Nothing, 0 or False until assigned.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRetailNew
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable anywhere in the assembly. WithEvents keeps a Handles
    ''' clause working even when the field is given a new control, because assigning the field moves
    ''' the handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents dgvWelcomeLetter As System.Windows.Forms.DataGridView
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents pnlPrintWelcomeLetter As System.Windows.Forms.Panel
    Friend WithEvents chkPrintEmailInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents pnlEmailWelcomeLetter As System.Windows.Forms.Panel
    Friend WithEvents lblSupplierRepondStatus As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSupRes As System.Windows.Forms.Label
    Friend WithEvents pnlEmailContractAgreement As System.Windows.Forms.Panel

    Friend WithEvents chkEmailContractAgreement As System.Windows.Forms.CheckBox
    Friend WithEvents pnlFulfillmentSite As System.Windows.Forms.Panel
    Friend WithEvents lblFulfillmentSite As System.Windows.Forms.Label
    Friend WithEvents cboFulfillmentSite As System.Windows.Forms.ComboBox

    Friend WithEvents nvbndKitFund As Guifreaks.NavigationBar.NaviBand
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lnkKitfundBalance As System.Windows.Forms.LinkLabel
    Friend WithEvents lblKitFundBalance As System.Windows.Forms.Label
    Friend WithEvents btnApplyKitfund As System.Windows.Forms.Button
    Friend WithEvents lblKitFundAount As System.Windows.Forms.Label
    Friend WithEvents txtKitfundAmount As CurrencyTextBox
    Friend WithEvents txtPriceKitfundDiscount As CurrencyTextBox
    Friend WithEvents lblPriceKitfundDiscount As System.Windows.Forms.Label
    Friend WithEvents ngrMRC As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LabelMRC As System.Windows.Forms.Label
    Friend WithEvents txtMRC As CurrencyTextBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents ButtonMRC As System.Windows.Forms.Button

    Friend WithEvents nvbndVoucher As Guifreaks.NavigationBar.NaviBand
    Friend WithEvents dvgVoucherMePanel As System.Windows.Forms.DataGridView
    Friend WithEvents PnlVoucherPrint As System.Windows.Forms.Panel
    Friend WithEvents chkboxVoucherPrint As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Link and button cells do not raise events on these column objects. The owning DataGridView
    ''' raises CellContentClick with the column index, so a handler has to check which column was
    ''' clicked.
    ''' </summary>
    Friend WithEvents Reference As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewButtonColumn

#Region "Member Variables"
    ''' <summary>
    ''' Integer IDs start at 0, so an ID of 0 cannot be told apart from one that was never set
    ''' unless that is tracked separately.
    ''' </summary>
    Private mPromotionID As Integer
    Private mPromotionDiscount As Decimal

    Private bNeedToUpdateSalePerson As Boolean

    Private iSalePersonID As Integer

    ''' <summary>
    ''' One As clause applies to every name in the list, so all four of these are DataTable and all
    ''' start as Nothing.
    ''' </summary>
    Private dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack As DataTable
    Private dtInsurance, dtCreditCheck, dtExchangeTrackableItem As DataTable
    Private dtProof, dtProofConnection, dtProofCustomer As DataTable
    Private dtSaleOrder, dtSaleOrderItem, dtSaleOrderDetail, dtSaleOrderVoucherItem As DataTable

    'Variables Inventory
    Private dtInventory, dtInventoryClone, dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable
    Private dtInvoice, dtInvoiceDetail As DataTable
    ''' <summary>
    ''' A DataView filters or sorts the rows of its underlying table without copying them, so edits
    ''' made through it change that table.
    ''' </summary>
    Private dvSOD As DataView
    ''' <summary>
    ''' A DataRow stays tied to the table that created it. Adding it to another table's Rows throws
    ''' unless it is imported or copied first.
    ''' </summary>
    Private drSaleCustomer As DataRow
    Private dtTrackableItem As DataTable

    ''' <summary>
    ''' Arrays start as Nothing, not as empty arrays, so reading Length before one is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Private iConnectionIDs As Integer()
    Private strSOStatus As String

    Private dtActiveCampaigns As DataTable
    Private dtAllCampaigns As DataTable

    'customer information
    Private iCustomerID As Integer
    Private dtAddressList As DataTable

    Private externalSupplierID As Integer

    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable 'Datatable for barcode
    Private bSaleReturn As Boolean

    'Inventory Fields
    Private fSiteShiftID As Integer
    Private dtProductClassTracking As DataTable ' Barcode Update for Inventory Audit LOG

    'Summary Connection Validation
    Private bIsConnection As Boolean

    'Supplier Condition status

#Region "Totals"
    ''' <summary>
    ''' Money values are Decimal, which holds base-10 fractions exactly, so 0.1 + 0.2 gives 0.3 with
    ''' no binary rounding drift. Every total starts at 0.
    ''' </summary>
    Private dTotal As Decimal
    Private dSubTotal As Decimal
    Private dTotalTax As Decimal
    Private dTotalDiscount As Decimal
    Private dTotalCommission As Decimal
    Private dTotalCashBack As Decimal
    Private dGrossProfit As Decimal
    Private dTotalCost As Decimal
    Private dTotalPrice As Decimal
    Private dRestockingFee As Decimal
    'Margin Implementation
    Private dMargin As Decimal
    Private mdMinimumMargin As Decimal

    Private dKitfundDiscount As Decimal
#End Region


    Private bSettleCreditNoteWithOutstandingCredit As Boolean

    Private bCreditNote As Boolean

    Private dFOCAmountForSale As Decimal
    Private dHandsetSubsidyCommissionForGP As Decimal
    Private dsAutoDespatchSaleData As DataSet

    Private bIsLayawaySale As Boolean

    Private iSelectedTrackableItemIDs As Integer()

    Private miConnectionID As Integer
    Private bIsConnectionEdit As Boolean

    'change to use original tax rate(after check for all returns.)
    Private bUseOriginalTaxRate As Boolean
    Private dOriginalTaxRate As Decimal

    Private bViewCost As Boolean

    Private bAllowEditCostAtCostScreen As Boolean

    Private mdtCountry As DataTable 'Cross site change
    Private iDefaultLocationID As Integer

    'Proofs Default value 
    Private bAllowViewProofs As Boolean

    Public bFromConsumerReturn As Boolean

    Private drCampaignCustomer As DataRow


    Private bOrderValidationRequire As Boolean

    Private dsCustomerDetail As DataSet
    Private iSelectedProductIDs As Integer()

    Private dsCreditCheckDetails As DataSet
    Private strCreditClass As String

    'Non-Connectable Trackable Item id assigned
    Private mdsNonConnectableTrackableItem As DataSet

    ''' <summary>
    ''' The trailing space lets text follow directly. For example, MISSINGFILEDMSG &amp; "name"
    ''' gives "Please enter customer name".
    ''' </summary>
    Private Const MISSINGFILEDMSG As String = "Please enter customer "

    ''' <summary>
    ''' Starts as Nothing, so a New List must be assigned before Add is called on it.
    ''' </summary>
    Private lstETopupSuccessReceiptList As List(Of String)


#Region "Return"
    Private dtSaleOrderDetailReturn As DataTable
    Private iInvoiceID As Integer
    Private dsInvoiceChanges As DataSet
    Private dsCreditCard As DataSet
#End Region

    Private iOriginalSaleOrderIDForReturnSale As Integer

    Private dOriginalSaleOrderInvoiceBalance As Decimal

    ''' <summary>
    ''' SerialPort is IDisposable. Once opened, the port stays held by this process until Close or
    ''' Dispose, and the same port cannot be opened again in the meantime.
    ''' </summary>
    Private oPort As System.IO.Ports.SerialPort

    ''' <summary>
    ''' This is a separate field from the public bFromConsumerReturn and from bConsumerReturnCB
    ''' below, so setting one never changes the others.
    ''' </summary>
    Private bConsumerReturn As Boolean

    Private dtAllConnections As DataTable 'Void clawback to be applied when a void connection is made

    Private mdIniCashBack As Decimal 'Cashback field greyed out

    Private dtProductCategoryCBPT As DataTable 'Cashback field greyed out

    Private bCreditCardManualAuthentication


#Region "Variables"

#End Region

    Private dtOldSaleOrder As DataTable


    Private dtSaleOrderLayaway As DataTable

    'Retail Kit Fund
    Private drCustomerKitFund As DataRow
    ''' <summary>
    ''' Despite the i prefix this field is Decimal, so balances keep fractional amounts. The same
    ''' holds for iIniGridPrice and iIniDiscount below.
    ''' </summary>
    Private iIntitialKitFndBalance As Decimal
    Private bAllowToAddKitFundkDiscount As Boolean
    Private bAllowRetailKitFundSystemSetting As Boolean
    Private dDecKitFundDiscountAmount As Decimal
    Private dDecKitFundDiscountAmountAllocated As Decimal

    'Consume Delivery Charge to Retail Kit Fund Integration

    'Summary Connection Validation
    ''' <summary>
    ''' Public fields have no setter logic. Any code holding the form can change them between two
    ''' calls without this class noticing.
    ''' </summary>
    Public iConnDefinitionID As Integer
    Public dTariffPrice As Decimal
    Public dTariffCashBack As Decimal
    ''' <summary>
    ''' The names ending in double s are separate public fields from iSelectedProductIDs and
    ''' iSelectedTrackableItemIDs above. Writing one never updates the other, and both start as
    ''' Nothing.
    ''' </summary>
    Public iSelectedProductIDss As Integer()
    Public dHandsetPrice As Decimal
    Public iTrackableItemIDss As Integer()
    Public dSIMPrice As Decimal
    Public mstrSIMNoz As String

    'Non-Connectable Trackable Item id assigned
    Public mdsNonConnectableTrackableItems As DataSet

    Public dTariffCommission As Decimal
    Public dTariffNonStaffCommission As Decimal
    Public dHandsetCommission As Decimal

    Public dtUpgEligibility As DataTable

    Private strSubTotal As String

    Private dtTrackableItemDiscrepancy As DataTable
    Private dtTrackableNumberDiscrepancy As DataTable

#End Region

    'New stockWebservice test 
    Private auth_wsSaleService As Calritro.View.Common.wsSaleServiceAPI.Authentication
    Private auth_wsUtilityAPI As Calritro.View.Common.wsUtilityAPI.Authentication
    ''' <summary>
    ''' A Const is fixed when compiled and substituted into each use, so it cannot be changed at run
    ''' time.
    ''' </summary>
    Private Const iChannelID As Integer = 1
    Private dsTariffAndOptions As DataSet

    'Application Hangs during sale 

    'Disable the screen until loading is completed
    Private mbLoading As Boolean

    ' BRD_19_0140_1903-Connections End Date Control - Start
    ' Networks
    ' Ebusiness Process
    Private mProcessEuFeeMessage As String


    Private dsNetworkIntegCreditClassByID As DataSet

    Private miProductID As Integer
    Private miConnectabilityTypeID As Integer
    Private sTrackableNo As String

    ' BRD_19_0140_1903-Connections End Date Control - End

    'BEGIN Amends - BSS-84 - 1 September 2016
    'END Amends - BSS-84 - 1 September 2016

    Public iQty As Integer
    ''' <summary>
    ''' Price, discount and kit fund values come in separate with-VAT and without-VAT fields.
    ''' Nothing here links a pair, so code that sets one must also set its partner to keep them
    ''' consistent.
    ''' </summary>
    Public dPrice As Decimal
    Public dPriceWithVAT As Decimal
    Public dMRC As Decimal
    Public dDiscount As Decimal
    Public dDiscountWithVAT As Decimal
    Public dLineKitfundDiscount As Decimal
    Public dLineKitfundDiscountWithVAT As Decimal
    Public dVAT As Decimal
    Private dTaxRate As Decimal
    Private iQtyInStock As Integer
    Private IsConnected As Boolean
    Private iProductID As Integer
    Private iSaleOrderDetailID As Integer
    Private iEditPersonID As Integer
    Private iConnectionID As Integer
    Private tblConnComponent As DataTable
    Private miPriceTypeID As mCommon.PriceType
    Private miEmployeeID As Integer
    ''' <summary>
    ''' Defaults to 0 until assigned. Dividing a Decimal by zero throws DivideByZeroException rather
    ''' than giving infinity.
    ''' </summary>
    Private mdExchangeRate As Decimal
    Private bInEditPrice As Boolean
    Private mStrExchangeCurrencySymbol As String
    Public bSpecialMode As Boolean
    Private mdIniPrice As Decimal
    Private bAllowChangePrice As Boolean
    Private bAllowChangeCashback As Boolean
    Private bAllowChangeAvgCost As Boolean
    Private iIniGridPrice As Decimal
    Private iIniQty As Integer
    Private iIniDiscount As Decimal
    ''' <summary>
    ''' These CB-suffixed fields are stored separately from iSaleOrderDetailID, iProductID,
    ''' iConnectionID and bConsumerReturn declared above, so the two sets can hold different values
    ''' at the same moment.
    ''' </summary>
    Private iSaleOrderDetailIDCB As Integer
    Private iProductIDCB As Integer
    Private iConnectionIDCB As Integer
    Private bConsumerReturnCB As Boolean
    ''' <summary>
    ''' This is separate from iConnectionIDs above, and both start as Nothing.
    ''' </summary>
    Private miConnectionIDList As Integer()
    Private dtPaymentTerm As DataTable
    Private bIsCombination As Boolean
    Private iHandsetID As Integer
    Private iTariffID As Integer
    Private miSaleOrderChannelID As Integer
    Private mdIniCost As Decimal
    Private dtLayaway As DataTable
    Private bPrintReceipt As Boolean
    Private bPrintInvoice As Boolean
    Private bPrintConnection As Boolean
    Private bPrintCashback As Boolean
    Private bPrintInsuranceApplication As Boolean
    Private bPrintEmail As Boolean
    ''' <summary>
    ''' A Date field defaults to Date.MinValue rather than Nothing, so an unset value shows up as
    ''' that minimum rather than as a missing value.
    ''' </summary>
    Private dtSODate As Date
    Private strGP As String
    Private strMinGP As String
    Private iNoProducts As Integer
    Private iNoItems As Integer
    Private dTotPrice As Decimal
    Private dTotDiscount As Decimal
    Private dTotVAT As Decimal
    Private dMainTotal As Decimal
    Private iPrepayConnectionDefinitionID As Integer
    Private udtPrepaySIM As Product
    Private udtPrepayTariff As Product
    Private udtPrePayHandSet As Product
    Private iPrepaySIMProductID As Integer
    Private iPrepayHandSetProductID As Integer
    Private iPrepayTariffID As Integer
    Private iPrepayTrackableItemID As Integer
    Private strPrepaySerialNo As String
    Private miPrePayConnectionDurationForGP As Integer
    Private strPrePayPhoneNo As String
    Private iPrePayProductIDs As Integer()
    Private iPrePaytrackableItemIDs As Integer()
    Private iPrePayTrackableFormatTypeID As Integer
    Private iPrePayNetworkID As Integer
    Private strPrePayHandsetIMEI As String
    Private iExistingPrePayConnectionID As Integer
    Private iPrePayServiceProviderID As Integer
    ''' <summary>
    ''' Any code holding the form can read or replace these. The DataSet starts as Nothing and both
    ''' Booleans start as False.
    ''' </summary>
    Public TrackablesForErroMsg As DataSet
    Public SysSetFotTrackablesForErroMsg As Boolean
    Public IsAllowToEditMRC As Boolean

#Region "Fulfilment Site Combo Boxes"

    'BSS-42 - Changes for single sale and cac data synchronisation
    Private dsSite As DataSet
#End Region

#Region "Partial Voucher Redeemed Balance"

    'Collect Plus 
    Private mPartialyVoucherRedeemBalance As String

#End Region

    ''' <summary>
    ''' Because of Option Compare Text, any = comparison on this string in this file ignores letter
    ''' case.
    ''' </summary>
    Private mLoyaltyCardNumber As String
    ''' <summary>
    ''' Booleans start as False, so both repair-order flags read as unset until something assigns
    ''' them.
    ''' </summary>
    Private bFromRepairOrder As Boolean
    Private bRepairOrderProcessComplete As Boolean

End Class
