Imports Calritro.View.Common
Imports Calritro.View.RepairView

Partial Class frmRepairOrder
    Inherits frmBase
    Implements IRepairOrderView

    Friend WithEvents dgvSummary As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTotal As CurrencyTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtVat As CurrencyTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As CurrencyTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNoOfItems As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintToken As System.Windows.Forms.CheckBox
    Friend WithEvents btnCheckout As System.Windows.Forms.Button
    Friend WithEvents pnlGP As System.Windows.Forms.Panel
    Friend WithEvents lblGP As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents tsMenu As System.Windows.Forms.ToolStrip
    Public WithEvents tsbtnNew As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbtnOpen As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbtnCustomer As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbtnUser As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlSaleDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlNotes As System.Windows.Forms.Panel
    Public WithEvents gpbMain As BarTender.GroupPaneBar
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlCustomerDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectedItemSaleDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectedItemSupplierDetails As System.Windows.Forms.Panel
    Friend WithEvents roItemBindingSource As System.Windows.Forms.BindingSource
    Public WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As Common.ToolTip
    Public WithEvents btnReturnDeposit As System.Windows.Forms.Button
    Public WithEvents ctxtTotalReturnDeposit As CurrencyTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents btnAcceptDeposit As System.Windows.Forms.Button
    Public WithEvents ctxtTotalDeposit As CurrencyTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnAddMoreCharges As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents lblShowHideHeader As System.Windows.Forms.LinkLabel
    Friend WithEvents bindNavMain As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents repairOrderBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents lnklblCollapseAll As System.Windows.Forms.LinkLabel
    Public WithEvents gpbDetails As BarTender.GroupPaneBar
    Friend WithEvents chkExcludeVAT As System.Windows.Forms.CheckBox
    Friend WithEvents lblGRNDate As System.Windows.Forms.Label
    Friend WithEvents lblGRNRef As System.Windows.Forms.Label
End Class
