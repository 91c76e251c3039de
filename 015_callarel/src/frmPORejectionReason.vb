Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Asks why purchase orders are rejected (frmPurchaseOrder's and the manager window's Reject).
''' OK hands the reason to the owner's sPORejectionReason, which the owner then writes into each
''' order's InternalNote; Cancel rejects nothing.
''' </summary>
Public Class frmPORejectionReason

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtReason.Text.Trim = "" Then
            MessageBox.Show("Please enter the rejection reason.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtReason.Focus()
            Exit Sub
        End If
        ' Both owners (frmPurchaseOrder, frmManager) hold the reason in a public sPORejectionReason.
        Dim oOwner As Object = SalestarOwner
        oOwner.sPORejectionReason = txtReason.Text.Trim
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
