' Searches customers of every type through one free-text box and hands a single chosen row back to
' the form that owns the dialog. On load, a preset strCustomerRef that is not blank is searched at
' once. After that, the Search button or Enter runs Search again, and the grid shows the first
' table the service returns. Select, or a double-click on a data row, runs SelectCustomer. It
' writes the reference, ID and name onto the owner by late binding and closes with OK. Close or
' Escape leaves without touching the owner.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Finds a customer of any type by one search text (reference, name or company:
''' wsMain.CustomerSearchAll) for the received payment batch (frmReceivedPaymentBatch). The
''' chosen customer's reference, ID and name go to the owner's strCustomerRef, icustomerID and
''' strCustomerName; the dialog then closes with OK.
''' </summary>
Public Class frmCustomerSearchAll
    Inherits frmBase

    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvResults As DataGridView
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnClose As Button

    ''' <summary>The text searched for when the dialog opens (the payment row's reference or name).</summary>
    Public Property strCustomerRef As String

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("customer search")
        ClientSize = New Size(620, 400)
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Search:"), .Location = New Point(12, 15), .AutoSize = True})
        txtSearch = New TextBox With {.Name = "txtSearch", .Location = New Point(80, 12), .Width = 420}
        btnSearch = New Button With {.Name = "btnSearch", .Text = mCommon.TranslateText("Search"), .Location = New Point(512, 10), .Width = 96}
        dgvResults = New DataGridView With {.Name = "dgvResults", .Location = New Point(12, 44), .Size = New Size(596, 306), .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnSelect = New Button With {.Name = "btnSelect", .Text = mCommon.TranslateText("Select"), .Location = New Point(408, 360), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(512, 360), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {txtSearch, btnSearch, dgvResults, btnSelect, btnClose})
        ' Enter anywhere on the form clicks Search and Escape clicks Close, so the user can search
        ' and leave with the keyboard alone.
        AcceptButton = btnSearch
        CancelButton = btnClose
    End Sub

    Private Sub frmCustomerSearchAll_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtSearch.Text = strCustomerRef
        ' A preset text that is blank or only spaces skips the search and the grid starts empty;
        ' otherwise the results are in place before the form is first seen.
        If txtSearch.Text.Trim <> "" Then Search()
    End Sub

    Private Sub Search()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ds As DataSet = Common.oWS.CustomerSearchAll(txtSearch.Text.Trim, cSession.DealerCode)
            ' A Nothing result, or one without tables, unbinds the grid instead of failing; only
            ' the first table is ever listed.
            dgvResults.DataSource = If(ds IsNot Nothing AndAlso ds.Tables.Count > 0, ds.Tables(0), Nothing)
            For Each col As DataGridViewColumn In dgvResults.Columns
                ' Columns are generated from the bound table, so every column whose name ends in
                ' ID is hidden from view, while its values stay in the rows for SelectCustomer to
                ' read.
                col.Visible = Not col.Name.EndsWith("ID")
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' The cursor is restored even when the service call throws and the error has been
            ' shown.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        SelectCustomer()
    End Sub

    Private Sub dgvResults_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResults.CellDoubleClick
        ' RowIndex is -1 for a column header, so double-clicking a header does not choose a row.
        If e.RowIndex >= 0 Then SelectCustomer()
    End Sub

    Private Sub SelectCustomer()
        Try
            If dgvResults.CurrentRow Is Nothing Then
                mCommon.MsgBox("Please select a customer.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' The grid is bound to a DataTable, so each row's DataBoundItem is a DataRowView whose
            ' Row can be read by column name.
            Dim dr As DataRow = CType(dgvResults.CurrentRow.DataBoundItem, DataRowView).Row
            Dim sName As String = ColumnText(dr, "CustomerName")
            ' The name falls back from CustomerName to OrganisationName and then to first and last
            ' name. For example, a row with only FirstName Ann gives "Ann" once the trailing space
            ' is trimmed.
            If sName = "" Then sName = ColumnText(dr, "OrganisationName")
            If sName = "" Then sName = (ColumnText(dr, "FirstName") & " " & ColumnText(dr, "LastName")).Trim
            ' The owner is typed Object, so the three assignments bind late by member name; an
            ' owner lacking one of them throws into the Catch, and the dialog stays open.
            Dim oOwner As Object = CalritroOwner
            oOwner.strCustomerRef = ColumnText(dr, "CustomerReference")
            ' Val reads the leading number, so a missing or blank CustomerID becomes 0 instead of
            ' raising a conversion error.
            oOwner.icustomerID = CInt(Val(ColumnText(dr, "CustomerID")))
            oOwner.strCustomerName = sName
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Shared Function ColumnText(ByVal dr As DataRow, ByVal sColumn As String) As String
        ' A missing column and DBNull both give an empty string, which is what the name fallbacks
        ' above test for; present values come back trimmed.
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return ""
        Return dr(sColumn).ToString.Trim
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
