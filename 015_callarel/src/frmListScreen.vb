Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The list screens that the main window opens and that no other file holds (set-up lists,
''' searches and reports): a filter row, the grid of what the screen's list method returns and,
''' where the server has a save method for it, Save for the grid's changes. Each screen gives its
''' list and save calls.
''' </summary>
Public MustInherit Class frmListScreen
    Inherits frmBase

    Protected mds As DataSet

    Friend WithEvents pnlFilter As New FlowLayoutPanel
    Friend WithEvents btnList As New Button
    Friend WithEvents dgvList As New DataGridView
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button

    Protected Sub New(ByVal sName As String, ByVal sTitle As String, ByVal bEditable As Boolean)
        MyBase.New()
        Me.Name = sName
        Me.Text = sTitle
        Me.ClientSize = New Size(760, 480)
        pnlFilter.SetBounds(8, 4, 744, 32)
        pnlFilter.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnList.Text = "List"
        btnList.Size = New Size(75, 24)
        pnlFilter.Controls.Add(btnList)
        dgvList.SetBounds(8, 40, 744, 396)
        dgvList.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvList.ReadOnly = Not bEditable
        dgvList.AllowUserToAddRows = bEditable
        dgvList.AllowUserToDeleteRows = bEditable
        dgvList.RowHeadersVisible = bEditable
        btnSave.Text = "Save"
        btnSave.SetBounds(596, 444, 75, 26)
        btnSave.Visible = bEditable
        btnClose.Text = "Close"
        btnClose.SetBounds(677, 444, 75, 26)
        btnSave.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.AcceptButton = btnList
        Me.CancelButton = btnClose
        pnlFilter.Name = "pnlFilter"
        btnList.Name = "btnList"
        dgvList.Name = "dgvList"
        btnSave.Name = "btnSave"
        btnClose.Name = "btnClose"
        Me.Controls.AddRange(New Control() {pnlFilter, dgvList, btnSave, btnClose})
    End Sub

    ''' <summary>The screen's list call.</summary>
    Protected MustOverride Function ListData() As DataSet

    ''' <summary>The screen's save call for the grid's changes (editable screens).</summary>
    Protected Overridable Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Return Nothing
    End Function

    ''' <summary>Adds a labelled filter control before the List button.</summary>
    Protected Sub AddFilter(ByVal sLabel As String, ByVal ctl As Control)
        Dim lbl As New Label With {.Text = sLabel, .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)}
        pnlFilter.Controls.Add(lbl)
        pnlFilter.Controls.Add(ctl)
        pnlFilter.Controls.SetChildIndex(btnList, pnlFilter.Controls.Count - 1)
    End Sub

    Private Sub frmListScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowList()
    End Sub

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnList.Click
        ShowList()
    End Sub

    ''' <summary>Shows the first table of the list; ID columns are hidden.</summary>
    Protected Sub ShowList()
        Try
            Me.Cursor = Cursors.WaitCursor
            mds = ListData()
            dgvList.DataSource = If(mds Is Nothing OrElse mds.Tables.Count = 0, Nothing, mds.Tables(0))
            For Each col As DataGridViewColumn In dgvList.Columns
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            dgvList.EndEdit()
            If dgvList.DataSource IsNot Nothing Then Me.BindingContext(dgvList.DataSource).EndCurrentEdit()
            If mds Is Nothing OrElse Not mds.HasChanges Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            SaveData(mds.GetChanges())
            ShowList()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
