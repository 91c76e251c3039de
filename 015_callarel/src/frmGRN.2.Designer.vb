Partial Class frmGRN
    Inherits frmBase

    Friend WithEvents pnlProducts As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnReceiveProducts As System.Windows.Forms.Button
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btnEditPrice As System.Windows.Forms.Button
    Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllProducts As System.Windows.Forms.CheckBox
    Friend WithEvents lblGRNStatus As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnAdvancedOptions As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents llblExistingGRN As System.Windows.Forms.LinkLabel
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents lblReceivedAt As System.Windows.Forms.Label
    Friend WithEvents lblPONote As System.Windows.Forms.Label
    Friend WithEvents lblOrderStatus As System.Windows.Forms.Label
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents lblReceivedProducts As System.Windows.Forms.Label
    Friend WithEvents lblReceivedValue As System.Windows.Forms.Label
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPOInternalNote As System.Windows.Forms.Label
    Friend WithEvents lblExpectedDate As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDeliveryRef As System.Windows.Forms.TextBox
    Friend WithEvents txtPaidAmount As CurrencyTextBox
    Friend WithEvents txtTotalAmount As CurrencyTextBox
    Friend WithEvents txtDeliveryCharge As CurrencyTextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Protected Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tsNew As System.Windows.Forms.ToolStrip
    Protected Friend WithEvents tssbNew As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiWithPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWithoutPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkInvoicePaid As System.Windows.Forms.CheckBox
    Friend WithEvents txtPOInternalNote As System.Windows.Forms.TextBox
    Friend WithEvents txtPONote As System.Windows.Forms.TextBox
    Friend WithEvents lblNetAmount As System.Windows.Forms.Label
    Friend WithEvents lblTotalTax As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnUndoComplete As System.Windows.Forms.Button
    Friend WithEvents btnCancelOrder As System.Windows.Forms.Button
End Class
