Partial Class frmReceive
    Inherits callarel.frmBase

    Friend WithEvents rdoNonTrackableUndoReject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNonTrackableUndoDisregard As System.Windows.Forms.RadioButton
    Friend WithEvents pnlNonTrackableUndoDisregard As System.Windows.Forms.Panel
    Friend WithEvents btnNonTrackableUndoDisregard As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents pnlTrackableReceive As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTrackableLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtTrackableQTY As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dgTrackableInfo As callarel.GRNDataGrid
    Friend WithEvents dgSelected As callarel.GRNDataGrid
    Friend WithEvents txtProductCodeReceiveTrackable As System.Windows.Forms.TextBox
    Friend WithEvents txtProductCodeReceiveNonTrackable As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlFilter3d As System.Windows.Forms.Panel
    Friend WithEvents pnlFilterSimple As System.Windows.Forms.Panel
    Friend WithEvents txtProductCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnApplyFilter As System.Windows.Forms.Button
    Friend WithEvents btnClearFilter As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents pnlFilterAdvance As System.Windows.Forms.Panel
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents btnSimple As System.Windows.Forms.Button
    Friend WithEvents chkOutstandingOnly As System.Windows.Forms.CheckBox
End Class
