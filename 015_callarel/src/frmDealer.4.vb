' Declares a check box and a group box as WithEvents controls, plus a handler that does nothing
' when a grid cell's tooltip text changes.
Partial Class frmDealer
    Inherits frmBase

    Private Sub dgvDealerNetworks_CellToolTipTextChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerNetworks.CellToolTipTextChanged

    End Sub
    Friend WithEvents chkSalestarDealer As System.Windows.Forms.CheckBox
    Friend WithEvents grpSalestarlogindetails As System.Windows.Forms.GroupBox
End Class
