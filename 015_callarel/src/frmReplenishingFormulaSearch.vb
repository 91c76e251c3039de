' Lists replenishing formulas filtered by name and description, and opens the editor for a new or
' a selected formula. Search calls the server with ID 0 and the trimmed filters, binds the first
' returned table to the grid and hides the key and dealer columns. It runs on Load, on the Search
' button or Enter, and after every editor dialog closes, whether or not the editor saved. Edit and
' a row double-click take the ID from the current row's bound data; New opens the editor with ID
' 0.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The replenishing formulas (the main window's Replenishing Formula button): found by name and
''' description (wsMain.ReplenishingFormulaList); New and Edit open frmReplenishingFormula and the
''' list is searched again when it closes.
''' </summary>
Public Class frmReplenishingFormulaSearch
    Inherits frmBase

    Friend WithEvents txtName As TextBox
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvFormula As DataGridView
    Friend WithEvents btnNew As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnClose As Button

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("Replenishing Formula Search")
        ClientSize = New Size(560, 380)
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Name:"), .Location = New Point(12, 15), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Description:"), .Location = New Point(212, 15), .AutoSize = True})
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(60, 12), .Width = 140}
        txtDescription = New TextBox With {.Name = "txtDescription", .Location = New Point(290, 12), .Width = 150}
        btnSearch = New Button With {.Name = "btnSearch", .Text = mCommon.TranslateText("Search"), .Location = New Point(452, 10), .Width = 96}
        ' Read-only with single full-row selection, so CurrentRow is the one formula that Edit
        ' opens.
        dgvFormula = New DataGridView With {.Name = "dgvFormula", .Location = New Point(12, 42), .Size = New Size(536, 286), .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnNew = New Button With {.Name = "btnNew", .Text = mCommon.TranslateText("New"), .Location = New Point(12, 338), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnEdit = New Button With {.Name = "btnEdit", .Text = mCommon.TranslateText("Edit"), .Location = New Point(116, 338), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(452, 338), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {txtName, txtDescription, btnSearch, dgvFormula, btnNew, btnEdit, btnClose})
        ' Enter in either filter box runs Search.
        AcceptButton = btnSearch
    End Sub

    Private Sub frmReplenishingFormulaSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Search()
    End Sub

    Private Sub Search()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' ID 0 asks for no single formula, so only the trimmed filters narrow the list; they
            ' are sent as they stand, even when empty.
            Dim ds As DataSet = Common.oWS.ReplenishingFormulaList(0, txtName.Text.Trim, txtDescription.Text.Trim, cSession.DealerCode)
            ' A missing DataSet or table clears the grid instead of throwing.
            dgvFormula.DataSource = If(ds IsNot Nothing AndAlso ds.Tables.Count > 0, ds.Tables(0), Nothing)
            For Each col As DataGridViewColumn In dgvFormula.Columns
                ' Runs after every bind, so newly generated columns are hidden too. Under Option
                ' Compare Text the <> test ignores case but EndsWith does not. Hidden columns stay
                ' in the bound rows for EditCurrent.
                col.Visible = Not col.Name.EndsWith("ID") AndAlso col.Name <> "DealerCode"
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Restores the cursor even when the server call fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    ''' <summary>
    ''' Modal: Search runs again only after the editor closes, so a newly saved formula appears in
    ''' the list.
    ''' </summary>
    Private Sub OpenFormula(ByVal iFormulaID As Integer)
        Dim frm As New frmReplenishingFormula
        frm.SalestarOwner = Me
        frm.ReplenishingFormulaID = iFormulaID
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        frm.Dispose()
        ' Refreshes the list even if the editor was closed without saving.
        Search()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        OpenFormula(0)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        EditCurrent()
    End Sub

    Private Sub dgvFormula_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvFormula.CellDoubleClick
        ' RowIndex -1 is the header row, so double-clicking it opens nothing.
        If e.RowIndex >= 0 Then EditCurrent()
    End Sub

    Private Sub EditCurrent()
        ' There is no current row when the list is empty.
        If dgvFormula.CurrentRow Is Nothing Then
            mCommon.MsgBox("Please select a formula.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        ' Reads the ID from the bound DataRowView rather than a grid cell, so it works even though
        ' that column is hidden.
        OpenFormula(CInt(CType(dgvFormula.CurrentRow.DataBoundItem, DataRowView)("ReplenishingFormulaID")))
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
