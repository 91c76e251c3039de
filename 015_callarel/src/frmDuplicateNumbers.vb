''' <summary>
''' Layout and controls live entirely in the designer partial class; Close closes the form.
''' </summary>
Public Class frmDuplicateNumbers

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
