Partial Class frmGlobalPurchaseOrder
    Inherits callarel.ReportPageBase


    Friend WithEvents dtpDeliveryDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDeliveryDueDate As System.Windows.Forms.Label
    Friend WithEvents cmbAddressDelivery As System.Windows.Forms.ComboBox

    Friend WithEvents cmbAddressInvoice As System.Windows.Forms.ComboBox
    Friend WithEvents lblDeliveryAddress As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceAddtess As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlHeading As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlControls As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnProducts As System.Windows.Forms.Button
    Friend WithEvents btnClearPOQuantities As System.Windows.Forms.Button
    Friend WithEvents chkPurchasedProducts As System.Windows.Forms.CheckBox
    Friend WithEvents chkProposedProducts As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSendGeneratePO As System.Windows.Forms.Button
    Friend WithEvents btnGeneratePO As System.Windows.Forms.Button
    Friend WithEvents lblTotalGrand As System.Windows.Forms.Label
    Friend WithEvents lblDSPTotal As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents lblTotalTax As System.Windows.Forms.Label
    Friend WithEvents lblDSPVAT As System.Windows.Forms.Label
    Friend WithEvents lblDSPSubTotal As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAddressInvoice As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressDelivery As System.Windows.Forms.TextBox
    Friend WithEvents tsmiBackOrderedAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Protected Friend WithEvents tssbProductSearchAuto As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Protected Friend WithEvents tsExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents tsImport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsImportFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rbForSaleOrders As System.Windows.Forms.RadioButton
    Friend WithEvents rbForSite As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlPurchasingForSiteList As System.Windows.Forms.Panel
    Friend WithEvents lblPurchasingFor As System.Windows.Forms.Label
    Friend WithEvents cmbIssuingSite As System.Windows.Forms.ComboBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblDeliverTo As System.Windows.Forms.Label
    Friend WithEvents txtSelectedSites As System.Windows.Forms.TextBox
End Class
