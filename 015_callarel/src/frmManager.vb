' Declares one part of the designer-generated partial class frmManager, a form derived from
' ReportPageBase. It holds the WinForms controls and the class-level working state shared by the
' class's methods. The controls fall into panels and into sets that share a numeric infix such as
' 18, 19, 20, 21 or 33, and each set has its own date pickers, combo boxes, text boxes and search
' button. The DataSet, DataTable, BindingSource, array and web-service fields below start as
' Nothing, numbers start at zero and Booleans at False, so any method that reads them depends on
' an earlier call having assigned them. The Imports let unqualified names elsewhere in the class
' resolve to SqlClient, threading, Windows Media Player and several Calritro.View.Common members.
#Region "Imports"
Option Explicit On
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports callarel.StaticDataContainer
Imports Salestar.Data
Imports Salestar.BusinessRules

Imports AxWMPLib
Imports WMPLib
Imports System.Threading
Imports Calritro.View.Common.clsWebCall
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Math
Imports Calritro.View.Common.clsCommon

Imports System.Web
Imports Calritro.View.Common.clsMisc


Imports Calritro.View.Common

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Typed as the IContainer interface and not initialised here, so it stays Nothing until
    ''' something assigns it; code that adds to it or disposes it must check for that.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declaring controls WithEvents lets methods attach through a Handles clause. Assigning a
    ''' different control to one of these fields detaches those handlers from the old instance and
    ''' attaches them to the new one, so swapping a control must go through the field to keep its
    ''' events wired.
    ''' </summary>
    Friend WithEvents tsmiWarehouse_PickListPending_UndoAllocatePickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWarehouse_DespatchPending_UndoPickListsAllocate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnWarehouse_PickListPending_UndoAllocatePickList As System.Windows.Forms.Button
    Friend WithEvents btnWarehouse_DespatchPending_UndoAllocatePickLists As System.Windows.Forms.Button
    Friend WithEvents txtDeliveryRef As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents tsmiWarehouse_PickListPending_SaleOrder As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The controls declared next, which share the 18 infix, form one filter set beside this panel:
    ''' a From/To date range, supplier and status combos, a PO reference box and btn18Search.
    ''' </summary>
    Friend WithEvents pnlPOAuthorisationPending As System.Windows.Forms.Panel
    ''' <summary>
    ''' DateTimePicker.Value always holds a date, so an empty range cannot be expressed through
    ''' these pickers alone; To and From are independent controls.
    ''' </summary>
    Friend WithEvents dtp18To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp18From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmb18Supplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmb18Status As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txt18PORef As System.Windows.Forms.TextBox
    Friend WithEvents btn18Search As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' The 19-infix controls repeat the 18 layout control for control, so a change to one set
    ''' usually needs the same change in the other.
    ''' </summary>
    Friend WithEvents pnlSupplierDeliveryPending As System.Windows.Forms.Panel
    Friend WithEvents dtp19From As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp19To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmb19Supplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmb19Status As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txt19PORef As System.Windows.Forms.TextBox
    Friend WithEvents btn19Search As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' The 21-infix set pairs its date range with a channel combo and a free-text customer box.
    ''' </summary>
    Friend WithEvents dtp21From As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp21To As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmb21Channel As System.Windows.Forms.ComboBox
    Friend WithEvents txt21Customer As System.Windows.Forms.TextBox
    Friend WithEvents cmb14Supplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents dtp20To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp20From As System.Windows.Forms.DateTimePicker
    Friend WithEvents txt20Customer As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txt20SORef As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each of these Panel fields is declared separately, so showing or hiding one has no effect on
    ''' the others.
    ''' </summary>
    Friend WithEvents pnlProofReviewPending As System.Windows.Forms.Panel
    Friend WithEvents pnlDefectItemReceivePending As System.Windows.Forms.Panel
    Friend WithEvents pnlRepairItemInspectionPending As System.Windows.Forms.Panel
    Friend WithEvents pnlRepairInProgress As System.Windows.Forms.Panel
    Friend WithEvents pnlLoanPhoneReturnPending As System.Windows.Forms.Panel
    Friend WithEvents pnlDefectItemCheckout As System.Windows.Forms.Panel
    ''' <summary>
    ''' LinkLabel reacts through LinkClicked, not Click, so a Handles clause written for a button
    ''' event will not fire here.
    ''' </summary>
    Friend WithEvents lnkProofReviewAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents pnlProofReviewPendingAdvance As System.Windows.Forms.Panel
    Friend WithEvents lnkProofReviewHideAdvance As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' A CheckBox raises CheckedChanged both when the user clicks it and when code sets Checked, so
    ''' a handler on it also runs during programmatic setup.
    ''' </summary>
    Friend WithEvents chkProofReviewShowInadequateProof As System.Windows.Forms.CheckBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cmbProofReviewSaleChannel As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProofReviewSalePerson As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProofReviewSite As System.Windows.Forms.ComboBox
    Friend WithEvents btn20Search As System.Windows.Forms.Button
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents tsmiWarehouse_CustomerReceice_PasteColumns As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The CCP-named controls that follow (reference box, channel combo, customer box, search and
    ''' approve/reject buttons) are the filters and actions grouped with this panel.
    ''' </summary>
    Friend WithEvents pnlCreditControlPending As System.Windows.Forms.Panel
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtCCPSalesOrderRef As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchCCP As System.Windows.Forms.Button
    Friend WithEvents cmbCCPChannel As System.Windows.Forms.ComboBox
    Friend WithEvents txtCCPCustomer As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents pnlCreditControlPending_bottom As System.Windows.Forms.Panel
    Friend WithEvents btnSaleOrderCCP As System.Windows.Forms.Button
    Friend WithEvents btnRejectCCP As System.Windows.Forms.Button
    Friend WithEvents btnCreditControlApprovedCCP As System.Windows.Forms.Button
    Friend WithEvents tsmiSale_OpenSaleOrderCCP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSale_CreditControlApprovedCCP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSale_RejectCCP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCompletePrintInvoices As System.Windows.Forms.Button
    Friend WithEvents btnRaisePrintInvoices As System.Windows.Forms.Button
    Friend WithEvents pnlDistributionInvoicePendingBottom As System.Windows.Forms.Panel
    Friend WithEvents btnDIPInvoice As System.Windows.Forms.Button
    Friend WithEvents tsmiAccounts_DistributionInvoiceSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAccounts_DistributionInvoiceInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDistributionInvoicePending As System.Windows.Forms.Panel
    Friend WithEvents lblDealerDIstributionInvoice As System.Windows.Forms.Label
    Friend WithEvents lblCustOrDealer As System.Windows.Forms.Label
    Friend WithEvents btnDealerSearch As System.Windows.Forms.Button
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    ''' <summary>
    ''' The 33-infix date pair sits with the dealer, despatch and sale reference controls declared
    ''' around it.
    ''' </summary>
    Friend WithEvents dtp33To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp33From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txtDespatchRef As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtSaleRef As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchDIP As System.Windows.Forms.Button
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents cmbinvoiceType As System.Windows.Forms.ComboBox
    Friend WithEvents btnWarehouse_GRN As System.Windows.Forms.Button
    Friend WithEvents btnOrderValidate As System.Windows.Forms.Button
    Friend WithEvents tsmiSale_AuthorisePending_Validate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' As a FlowLayoutPanel it places its children in the order they are added and ignores their
    ''' Location, so the order of Controls.Add decides the layout.
    ''' </summary>
    Friend WithEvents pnlOrderValidate As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tsmiSale_AuthorisePending_ValidateFailed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSale_ValidateFailed_Validate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlCallsWithOutAudioClips As System.Windows.Forms.Panel
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents dtCallDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtCallDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearchCallsWithoutAudios As System.Windows.Forms.Button
    Friend WithEvents pnlCallView As System.Windows.Forms.Panel
    Friend WithEvents btnCallView As System.Windows.Forms.Button
    ''' <summary>
    ''' Also a FlowLayoutPanel, so the same add-order rule governs where its children appear.
    ''' </summary>
    Friend WithEvents pnlIdentityCheck As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnIdentityCheck As System.Windows.Forms.Button
    Friend WithEvents btnOrderValidateFail As System.Windows.Forms.Button
    Friend WithEvents btnCancelOrder As System.Windows.Forms.Button
    Friend WithEvents cmbDealerCategory3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDealerCategory4 As System.Windows.Forms.Label
    Friend WithEvents cmbDealerCategory4 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSaleOrderLayaway As System.Windows.Forms.Panel
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents cmbSite As System.Windows.Forms.ComboBox
    Friend WithEvents tblSite As System.Windows.Forms.Label
    Friend WithEvents lblproduct As System.Windows.Forms.Label
    Friend WithEvents txtProductCode As System.Windows.Forms.TextBox
    Friend WithEvents tblSaleDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents dtpSaleDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSaleDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblOrderRef As System.Windows.Forms.Label
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents cmbEmployee As System.Windows.Forms.ComboBox
    Friend WithEvents txtSaleOrder As System.Windows.Forms.TextBox
    Friend WithEvents btnLayawaysearch As System.Windows.Forms.Button
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents TxtTrackableNo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' RadioButtons that share a parent container keep at most one checked while AutoCheck is on.
    ''' That mutual exclusion depends on the parent, not on these declarations.
    ''' </summary>
    Friend WithEvents rbInstore As System.Windows.Forms.RadioButton
    Friend WithEvents rbWithCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents tsmiSale_Layaway_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSale_Layaway_Close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLayawaySaleButton As System.Windows.Forms.Panel
    Friend WithEvents btnRetriveLayaway As System.Windows.Forms.Button
    Friend WithEvents btnCancelLayaway As System.Windows.Forms.Button
    ''' <summary>
    ''' Third radio option next to rbInstore and rbWithCustomer; it only joins their exclusive group
    ''' if it has the same parent container.
    ''' </summary>
    Friend WithEvents rbAllLoc As System.Windows.Forms.RadioButton
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents cmbContract As System.Windows.Forms.ComboBox
    Friend WithEvents Label133 As System.Windows.Forms.Label

#Region "Declarations"
    ''' <summary>
    ''' Class-level table shared between methods; it is Nothing until assigned, so the method that
    ''' fills it must run before any method that reads it.
    ''' </summary>
    Private dt As DataTable
    ''' <summary>
    ''' Class-level DataSet; it keeps the last result between calls until it is reassigned.
    ''' </summary>
    Private dsStatusUpdate As DataSet
    '3-->pickListPending
    Private dsPickListPending As DataSet
    '7--> Raise Invoice in Fulfilment tab
    Private dsInvoiceCNPending As DataSet
    ''' <summary>
    ''' A BindingSource stands between data and bound controls. Changing its DataSource, Filter or
    ''' Sort refreshes every control bound to it without another query.
    ''' </summary>
    Private dbsProofReviewPending As BindingSource
    
    ''Stroring variables to changed the header style property


    ''Hold the  current state. Item clicked
    Private lviCurrentItem As ListViewItem
    ''' <summary>
    ''' Held at class level so later handlers can work on rows already loaded instead of fetching
    ''' them again.
    ''' </summary>
    Private dsSales As DataSet
    ' saleorder tab filter combobox data
    'holds data for fillfulment
    Private dsResultsDRR As DataSet
    ''' <summary>
    ''' Public, so code outside the class can read or change it; it defaults to zero until set.
    ''' </summary>
    Public CurrentState As Integer
    ''' <summary>
    ''' Public String defaulting to Nothing; a reader should use String.IsNullOrEmpty rather than
    ''' comparing with a literal.
    ''' </summary>
    Public sPORejectionReason As String
    ''' <summary>
    ''' Defaults to False, so permission is off until some code sets it.
    ''' </summary>
    Public blPOAuthorisationAllowed As Boolean

    ''Used in saleorderserach
    Private mCompanyDepFunctionID As CompanyDepartmentFunction

    'set to true  if this is the opening tab for suspended connetions

    'flag to set the  systemsetting value
    Private mbPickListRequire As Boolean
    ' system setting for cv2 sale completion
    ''DisallowBackOrder SysyemSetting
    'stock inventory records tobe updated
    Private dtInventoryClone As DataTable
    ''' <summary>
    ''' Its name pairs it with dtInventoryClone and the two audit tables; each is a separate Nothing
    ''' reference until assigned.
    ''' </summary>
    Private dtInventoryUpdate As DataTable
    'audit update and detail update tables
    Private dtInventoryAuditDetailUpdate As DataTable
    ''' <summary>
    ''' Declared alongside dtInventoryAuditDetailUpdate; the two fields are independent references,
    ''' each assigned and cleared on its own.
    ''' </summary>
    Private dtInventoryAuditUpdate As DataTable
    'used to control web calls for refreshing grid

    Private msInternalNote As String
    ' system setting creditcontrol
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private lines around it.
    ''' </summary>
    Dim drDealer As DataRow
    ''' <summary>
    ''' An Integer field starts at 0, so 0 also means "no dealer chosen yet" unless other code sets
    ''' it first.
    ''' </summary>
    Dim DistributionInvoiceDealerID As Integer
    'Datatable holds the data for Taking from location
    Private mdtCustomerDeliveryStatus As DataTable
    ' variable Set to True when We click the Button Update Recieved Date
    'This variable control the checkboxen

    'holds the row indexs selected
    Private miSelected() As Integer
    ''' <summary>
    ''' Both index arrays are Nothing until assigned; reading Length or indexing before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private miselectedSaleOrderIDs() As Integer
    'holds the information for rejection
    Private msRejectedNote As String

    ' variable to hold the supplerid when we retrive suppler id  from cstar suppliers

    'variable Set to True When the Pending Despatch screen is loaded.

    'Variable to hold the status of the Bakc ground Thrad. Set to True when thread is start or finished
    Private mboolWaitResponse As Boolean


    ''' <summary>
    ''' Web-service proxy kept in a field so one instance can serve several calls; it is Nothing
    ''' until created.
    ''' </summary>
    Private service As wsNetworkIntegration.NetworkService
    ''' <summary>
    ''' One As clause types both names: netAuth and serAuth are each an Authentication field, and
    ''' each starts as Nothing.
    ''' </summary>
    Private netAuth, serAuth As wsNetworkIntegration.Authentication
    ''' <summary>
    ''' Holds a result object from an earlier call so later code can read it without repeating that
    ''' call.
    ''' </summary>
    Private resultContractInfo As BusinessObjectOutOfContractInfo

    ''' <summary>
    ''' Untyped Object array; callers must cast each element back to its real type, and a wrong cast
    ''' throws InvalidCastException at run time.
    ''' </summary>
    Private outFormLoadObeject As Object()

    ''' <summary>
    ''' Lookup and dealer data kept in separate DataSets so each can be reloaded without touching
    ''' the other.
    ''' </summary>
    Private mdsLookUps As DataSet
    Private mdsDealer As DataSet
    ''' <summary>
    ''' A class-level String that any method in the class can overwrite, so its value is whatever
    ''' the last writer left.
    ''' </summary>
    Private ReturnString As String
  
    ' dataset to filkl dealer Category
    Private dsDealerCategory As DataSet

#End Region
End Class
