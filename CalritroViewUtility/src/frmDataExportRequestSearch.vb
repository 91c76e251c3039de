' Shows the signed-in employee's export commands in an editable grid bound directly to the
' server's first table, and sends back only the rows that changed. After each save the list is
' fetched again. This replaces the data set, which also clears its pending changes.
Imports Calritro.View.Common

''' <summary>
''' Data export requests (the main window's Data Export Request button): the export commands set
''' up for the signed-in user (ExportDataCommandList), edited in the grid and saved with
''' ExportDataCommandSave; frmDataExport runs them.
''' </summary>
Public Class frmDataExportRequestSearch
    Inherits Calritro.View.Common.frmBase

    Private mds As DataSet

    ''' <summary>
    ''' Row headers let the user select whole rows for the grid to delete. Added and deleted rows
    ''' reach the server along with edited ones.
    ''' </summary>
    Friend WithEvents dgvCommands As New DataGridView With {.Name = "dgvCommands", .Bounds = New Rectangle(8, 8, 744, 428), .RowHeadersVisible = True}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Bounds = New Rectangle(596, 444, 75, 26)}
    Friend WithEvents btnClose As New Button With {.Name = "btnClose", .Text = "Close", .Bounds = New Rectangle(677, 444, 75, 26)}

    Public Sub New()
        MyBase.New()
        Me.Name = "frmDataExportRequestSearch"
        Me.Text = "Data Export Requests"
        Me.ClientSize = New Size(760, 480)
        dgvCommands.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnSave.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {dgvCommands, btnSave, btnClose})
    End Sub

    Private Sub frmDataExportRequestSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ListCommands()
    End Sub

    Private Sub ListCommands()
        Try
            mds = Common.oWS.ExportDataCommandList(cSession.LogedInEmployeeID, cSession.DealerCode)
            dgvCommands.DataSource = If(mds Is Nothing OrElse mds.Tables.Count = 0, Nothing, mds.Tables(0))
            For Each col As DataGridViewColumn In dgvCommands.Columns
                ' ID columns are hidden but stay bound, so the rows keep their keys when they are
                ' saved.
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            dgvCommands.EndEdit()
            ' Commits the cell and the current row still being edited; without this the last edit
            ' would not count in HasChanges.
            If dgvCommands.DataSource IsNot Nothing Then Me.BindingContext(dgvCommands.DataSource).EndCurrentEdit()
            If mds Is Nothing OrElse Not mds.HasChanges Then Exit Sub
            ' GetChanges holds only the added, changed and deleted rows. Nothing is sent when
            ' there are none.
            Common.oWS.ExportDataCommandSave(mds.GetChanges(), cSession.DealerCode)
            ListCommands()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
