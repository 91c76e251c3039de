Partial Class frmDespatchDetail
    Inherits callarel.frmBase

    Friend WithEvents optTrackableUndoDesregard As System.Windows.Forms.RadioButton
    Friend WithEvents pnlTrackableUndoDesregard As System.Windows.Forms.Panel
    Friend WithEvents txtSearchCode As System.Windows.Forms.TextBox
    Friend WithEvents btnUndoTrackableDesregard As System.Windows.Forms.Button
    Friend WithEvents txtUndoTrackableDesregardQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackableDesregardQuantity As System.Windows.Forms.TextBox
    Friend WithEvents btnTrackableDesregard As System.Windows.Forms.Button
    Friend WithEvents chkOrderedProductsOnly As System.Windows.Forms.CheckBox
End Class
