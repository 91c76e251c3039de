Partial Class frmStockTransfer
    Inherits frmBase

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlStatusType As System.Windows.Forms.Panel
    Friend WithEvents btnOrderCancelled As System.Windows.Forms.Button
    Friend WithEvents btnOrderFinalised As System.Windows.Forms.Button
    Friend WithEvents cmbSendingSite As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReceivingSite As System.Windows.Forms.ComboBox
    Friend WithEvents pnlMasterMain As System.Windows.Forms.Panel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtReceivingStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectItems As System.Windows.Forms.Button
    Friend WithEvents tpHistory As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgHistory As System.Windows.Forms.DataGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
