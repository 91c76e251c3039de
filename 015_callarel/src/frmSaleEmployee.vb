' Fetches the dealer's employees from the web service, fills in any missing full name, and binds
' them to a read-only grid that allows one row at a time. The caller sets IsTaskAssignee before
' showing the form, because Load reads it for the title. After DialogResult.OK, the caller reads
' the choice, which btnOK_Click copies from the grid's current bound row.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Picks an active employee: the sale's salesperson (frmRetailNew) or, with IsTaskAssignee, the
''' employee a task is assigned to (frmTasks). OK (or a double click) closes with DialogResult.OK
''' and SalesmenID / SalePersonName holding the choice.
''' </summary>
Public Class frmSaleEmployee
    Inherits frmBase

    Public Property IsTaskAssignee As Boolean
    Public Property SalesmenID As Integer
    Public Property SalePersonName As String = ""

    ''' <summary>
    ''' With AutoGenerateColumns off, only the two constructor columns show, while EmployeeID stays
    ''' hidden in the bound row for btnOK_Click to read.
    ''' </summary>
    Private WithEvents dgvEmployee As New DataGridView With {.Name = "dgvEmployee", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False, .RowHeadersVisible = False}
    Private ReadOnly pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' btnOK has no DialogResult of its own, so Enter (AcceptButton) closes the form only when
    ''' btnOK_Click finds a current row.
    ''' </summary>
    Private WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK"}

    Public Sub New()
        Me.Name = "frmSaleEmployee"
        Me.ClientSize = New Size(420, 360)
        Me.StartPosition = FormStartPosition.CenterParent
        dgvEmployee.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "UserName", .DataPropertyName = "UserName", .HeaderText = TranslateText("User name", ""), .Width = 150})
        dgvEmployee.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "FullName", .DataPropertyName = "FullName", .HeaderText = TranslateText("Name", ""), .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        ' In a right-to-left flow the first control added, btnCancel, sits at the right edge, with
        ' OK to its left.
        pnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK})
        Me.Controls.Add(dgvEmployee)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmSaleEmployee_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = "calritro connect - " & TranslateText(If(IsTaskAssignee, "assign to", "sales person"), "")
        Try
            Dim dsEmployee As DataSet = Common.oWS.GetEmployeeList(0, True, cSession.DealerCode)
            If dsEmployee IsNot Nothing AndAlso dsEmployee.Tables.Contains("tblEmployee") Then
                Dim tbl As DataTable = dsEmployee.Tables("tblEmployee")
                ' The grid's FullName column and btnOK_Click both need this column; when it is
                ' added here, every row starts as DBNull and the loop below fills it.
                If Not tbl.Columns.Contains("FullName") Then tbl.Columns.Add("FullName", GetType(String))
                For Each dr As DataRow In tbl.Rows
                    ' Example: FirstName "Ann" with a DBNull LastName gives "Ann " & "", trimmed
                    ' to "Ann".
                    If IsDBNull(dr("FullName")) AndAlso tbl.Columns.Contains("FirstName") Then dr("FullName") = (dr("FirstName") & " " & If(tbl.Columns.Contains("LastName"), dr("LastName") & "", "")).Trim()
                Next
                ' Without tblEmployee the grid stays empty, so OK does nothing and only Cancel
                ' closes.
                dgvEmployee.DataSource = tbl
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If dgvEmployee.CurrentRow Is Nothing Then Exit Sub
        Dim drv As DataRowView = CType(dgvEmployee.CurrentRow.DataBoundItem, DataRowView)
        ' The bound table must carry a non-null EmployeeID for CInt to succeed.
        SalesmenID = CInt(drv("EmployeeID"))
        ' Example: a FullName of "" falls back to UserName; appending "" turns DBNull into "".
        SalePersonName = If((drv("FullName") & "") <> "", drv("FullName") & "", drv("UserName") & "")
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub dgvEmployee_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvEmployee.CellDoubleClick
        ' RowIndex -1 is the header row, so a double click there picks nothing.
        If e.RowIndex >= 0 Then btnOK.PerformClick()
    End Sub
End Class
