Partial Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

    Friend WithEvents rdoTrackableDisregard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableUndoReceive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableUndoReject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableUndoDesregard As System.Windows.Forms.RadioButton
    Friend WithEvents txtTrackableReceivedProductPrice As Calritro.View.UserControls.CurrencyTextBox
    Friend WithEvents txtNonTrackableReceivedProductPrice As Calritro.View.UserControls.CurrencyTextBox
    Friend WithEvents chkOutstandingOnly As System.Windows.Forms.CheckBox
    Friend WithEvents txtTrackableUndodisregard As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackableDisregard As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableReceivedQTY As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableUndoReject As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableRejectQTY As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableDisregard As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableUndoReceive As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableUndoDisregard As System.Windows.Forms.TextBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
End Class
