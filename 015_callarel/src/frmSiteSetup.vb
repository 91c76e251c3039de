' Declares the designer-generated half of the frmSiteSetup form: the control fields it lays out,
' the container that owns its non-visual components, and the private state the class keeps between
' events. Option Compare Text makes =, <>, Like and the default comparison of string functions in
' this file ignore case and follow the system locale's sort order. The Dispose override releases
' the component container before handing control to frmBase. The private DataSet, DataView,
' DataRow and DataTable fields all start as Nothing and iSiteID starts at zero, until other
' members of the class assign them.
Option Compare Text

Imports calritro.cardtransaction
Imports callarel.clsLicenseHelper
Imports Calritro.View.Customer
Imports Calritro.Reports
Imports Calritro.PDFGenarator.clsPDFGenerator
Imports Calritro.Reports.dsMailChimp
Imports Calritro.View.Utility
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSiteSetup
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees that MyBase.Dispose still runs when disposing the component
        ' container throws, so the base form always releases its own resources.
        Try
            ' The disposing flag is False when the runtime calls this from a finalizer, and then
            ' managed objects must not be touched. components stays Nothing when the form holds no
            ' container-owned components, so the Nothing check keeps that case from throwing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class gets the same disposing flag, so it frees its window handle and child
            ' controls under the same rule.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any code in the assembly reach these controls, and lets handlers in
    ''' this class attach with Handles clauses. Assigning a new instance to one of these fields
    ''' moves those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents lnkDeliveryAddressLength As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnFileSearch As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkShift As System.Windows.Forms.CheckBox
    Friend WithEvents txtExternalDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSiteName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents tpContact As System.Windows.Forms.TabPage
    Friend WithEvents tpAdvance As System.Windows.Forms.TabPage
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents tcSite As System.Windows.Forms.TabControl
    Friend WithEvents txtSiteCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountsCode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtMargin, like the other text boxes, holds only text, so any numeric use of its value needs
    ''' parsing and a rule for blank or malformed input.
    ''' </summary>
    Friend WithEvents txtMargin As System.Windows.Forms.TextBox
    Friend WithEvents cmbClockInMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRegion As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSiteCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSiteType As System.Windows.Forms.ComboBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblLicenseState As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtAlternatePhone As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    ''' <summary>
    ''' The format combos below are ordinary ComboBox controls, so their selected value is whatever
    ''' item or data source other code loads into them.
    ''' </summary>
    Friend WithEvents cmbEBusinessDespatchNoteFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEBusinessInvoiceFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDespatchNoteFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReceiptFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInvoiceFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkAllowHOTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents chkbVirtualWarehouse As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefreshDataAfterSale As System.Windows.Forms.CheckBox
    Friend WithEvents txtFirewallIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSquareFoot As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' grpDefaultLocation is declared as a GroupBox, so it has no value of its own and only
    ''' provides a visual frame.
    ''' </summary>
    Friend WithEvents grpDefaultLocation As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGRNReturnLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGRNReceiveLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSaleReturnLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbSaleLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbEmployee As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkAllowDirectAccess As System.Windows.Forms.CheckBox
    Friend WithEvents btnLicense As System.Windows.Forms.Button
    Friend WithEvents tpLocation As System.Windows.Forms.TabPage
    Friend WithEvents tpChannel As System.Windows.Forms.TabPage
    Friend WithEvents txtVatRegNo As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtGenericSiteCode As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    ''' <summary>
    ''' The DataGridView fields show whatever DataSource or rows other code gives them. None of them
    ''' is bound in these declarations.
    ''' </summary>
    Friend WithEvents dgvChannelResults As System.Windows.Forms.DataGridView
    Friend WithEvents dgvLocationResults As System.Windows.Forms.DataGridView
    Friend WithEvents imgLogoImageBasic As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ToolTip1 is declared as Calritro.View.Common.ToolTip, not System.Windows.Forms.ToolTip, so
    ''' the members available on it are those of that type.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents tpAddress As System.Windows.Forms.TabPage
    Friend WithEvents dgvAddress As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewAddress As System.Windows.Forms.Button
    Friend WithEvents btnSelectAddress As System.Windows.Forms.Button
    Friend WithEvents chkViewSiteLogo As System.Windows.Forms.CheckBox
    Friend WithEvents chkStockTakeMandetory As System.Windows.Forms.CheckBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtWeb As System.Windows.Forms.TextBox
    Friend WithEvents lblWeb As System.Windows.Forms.Label
    Friend WithEvents txtNameOnInvoice As System.Windows.Forms.TextBox
    Friend WithEvents lblNameOnInvoice As System.Windows.Forms.Label
    Friend WithEvents tpExternalServices As System.Windows.Forms.TabPage
    Friend WithEvents dgvIntegrationTypes As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewIntgType As System.Windows.Forms.Button
    Friend WithEvents btnSelectIntgType As System.Windows.Forms.Button
    Friend WithEvents lblTextToAppearOnInvoice As System.Windows.Forms.Label
    Friend WithEvents chkTextToAppearOnInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents lblTextOnInvoice As System.Windows.Forms.Label
    Friend WithEvents txtTextOnInvoice As System.Windows.Forms.TextBox
    Friend WithEvents tpReports As System.Windows.Forms.TabPage
    Friend WithEvents dgvReports As System.Windows.Forms.DataGridView
    Friend WithEvents dgvReportsHeader As System.Windows.Forms.DataGridView
    Friend WithEvents cmbRepairLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblRepair As System.Windows.Forms.Label
    Friend WithEvents chkAny As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLoanPhoneLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLoanItem As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlLoanLocation As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' UcAddressPanel1 is a user control from Calritro.View.UserControls, and its behaviour comes
    ''' from that type, not from the standard controls declared here.
    ''' </summary>
    Friend WithEvents UcAddressPanel1 As Calritro.View.UserControls.ucAddressPanel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' DsCommon1 is a component-level instance of the dsCommon dataset type. Declaring it
    ''' WithEvents lets this class handle the events that type exposes.
    ''' </summary>
    Friend WithEvents DsCommon1 As Calritro.View.StaffCommission.dsCommon
    Friend WithEvents chkUseSiteDetailsOnPO As System.Windows.Forms.CheckBox
    Friend WithEvents lblUseSiteDetailsOnPO As System.Windows.Forms.Label
    Friend WithEvents cmbRentalLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblRentalLocation As System.Windows.Forms.Label
    Friend WithEvents lblUtilityURL As System.Windows.Forms.Label
    Friend WithEvents txtUtilityURL As System.Windows.Forms.TextBox

    ''' <summary>
    ''' iSiteID is an Integer, so it holds zero until assigned, and it is private to frmSiteSetup
    ''' and its partial parts.
    ''' </summary>
    Private iSiteID As Integer
    ''' <summary>
    ''' tMode is declared with the Mode type and keeps whatever value other members of the class
    ''' assign it.
    ''' </summary>
    Private tMode As Mode
    ''' <summary>
    ''' These DataSet fields are separate references, so replacing one with a new DataSet leaves the
    ''' others, and any grid still bound to the old object, unchanged.
    ''' </summary>
    Private mdsSiteChannel As DataSet
    Private mdsSiteLocation As DataSet
    Private dsChanges As DataSet
    ''' <summary>
    ''' A DataView shows a sorted or filtered view over a DataTable's rows without copying them, so
    ''' edits made through it change the underlying table.
    ''' </summary>
    Private dvSiteChannel As DataView
    Private mdsAddress As DataSet

    ''' <summary>
    ''' A DataRow field refers to a row that still belongs to its table, so changing values through
    ''' mdrAddress or drExternalSupplier changes that table's data.
    ''' </summary>
    Private mdrAddress As DataRow
    Private drExternalSupplier As DataRow
    ''' <summary>
    ''' dsExternalSupplier is a distinct DataSet, and it starts as Nothing like the other dataset
    ''' fields.
    ''' </summary>
    Private dsExternalSupplier As DataSet

    ''' <summary>
    ''' dtReportBind and dtReportHeader are standalone DataTable references. They start as Nothing,
    ''' and any grid bound to them is affected only when it is given these objects as its
    ''' DataSource.
    ''' </summary>
    Private dtReportBind As DataTable
    Private dtReportHeader As DataTable

End Class
