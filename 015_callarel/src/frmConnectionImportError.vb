' Form whose only handled event closes it when the close button is clicked.
Option Compare Text

Public Class frmConnectionImportError

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
