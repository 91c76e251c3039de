' Stores a refresh interval through VB's SaveSetting and toggles the owning manager form's
' auto-refresh menu caption between its schedule and stop text. Save writes the combo box text,
' closes the form, then flips the caption; Cancel only closes.
Option Compare Text

Public Class frmManagerRefreshSchedule

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim Min As String = cmbMin.Text
        SaveSetting("Calritro", "Retail", "ManagerRefreshInterval", Min)

        Me.Close()

        ' Option Compare Text makes this caption check case-insensitive, and any caption other
        ' than the schedule text is set back to it.
        If CType(CalritroOwner, frmManager).ToolStripMenuItem1.Text = "Schedule auto refresh" Then
            CType(CalritroOwner, frmManager).ToolStripMenuItem1.Text = "Stop auto refresh"
        Else
            CType(CalritroOwner, frmManager).ToolStripMenuItem1.Text = "Schedule auto refresh"
        End If

    End Sub

    Private Sub frmManagerRefreshSchedule_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmbMin.Text = "10"
    End Sub

    Private Sub cmbMin_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMin.SelectedIndexChanged


    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
