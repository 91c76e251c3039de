' Lets the user choose which products and trackable items of a supplier return go back, editing
' the owner's dsMain tables in place. Load binds the products grid to tblSupplierReturnDetail's
' DefaultView and the items grid to a separate view of tblSupplierReturnItem. ShowItemsOfProduct
' filters that view to the current product each time the selection changes. On OK, each item gets
' a quantity of 1 or 0 from its tick, each product with items gets its ticked count, and each
' product's bReturned follows whether its quantity is above zero. Cancel only closes with
' DialogResult.Cancel, leaving any edits in dsMain.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Picks what a supplier return sends back (frmSupplierReturn's item button): the products of
''' the return (tblSupplierReturnDetail) and their items (tblSupplierReturnItem) in the owner's
''' dsMain. An item is ticked to return it; a product without items takes a quantity. OK leaves
''' the choice in dsMain (a product's quantity is then the count of its ticked items), Cancel
''' gives it back to the owner to roll back.
''' </summary>
Public Class frmSupplierReturnDetail
    Inherits callarel.frmBase

    Friend WithEvents dgvProducts As DataGridView
    Friend WithEvents dgvItems As DataGridView
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    ''' <summary>
    ''' This is a separate view, so filtering the items leaves the table's DefaultView untouched.
    ''' </summary>
    Private dvItems As DataView

    Public Sub New()
        MyBase.New()
        dgvProducts = New DataGridView With {.Name = "dgvProducts", .Location = New Point(12, 12), .Size = New Size(600, 180), .AutoGenerateColumns = False, _
                                             .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .MultiSelect = False, _
                                             .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        dgvItems = New DataGridView With {.Name = "dgvItems", .Location = New Point(12, 200), .Size = New Size(600, 180), .AutoGenerateColumns = False, _
                                          .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
        dgvProducts.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ProductCode", .DataPropertyName = "ProductCode", .HeaderText = "Product Code", .ReadOnly = True, .Width = 120})
        dgvProducts.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Description", .DataPropertyName = "Description", .HeaderText = "Description", .ReadOnly = True, .Width = 300})
        dgvProducts.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Quantity", .DataPropertyName = "Quantity", .HeaderText = "Qty Returned", .Width = 100})
        dgvItems.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "bReturned", .DataPropertyName = "bReturned", .HeaderText = "Return", .Width = 60})
        dgvItems.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "TrackableDetails", .DataPropertyName = "TrackableDetails", .HeaderText = "Trackable Details", .ReadOnly = True, .Width = 460})
        btnOK = New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(436, 392), .Size = New Size(85, 28)}
        btnCancel = New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(527, 392), .Size = New Size(85, 28), .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {dgvProducts, dgvItems, btnOK, btnCancel})
        ClientSize = New Size(624, 430)
        Name = "frmSupplierReturnDetail"
        Text = "Supplier Return Items"
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' CalritroOwner must be a frmSupplierReturn before Load; with any other owner the cast fails,
    ''' and Load or OK reports the error.
    ''' </summary>
    Private ReadOnly Property ReturnData() As DataSet
        Get
            Return CType(CalritroOwner, frmSupplierReturn).dsMain
        End Get
    End Property

    Private Sub frmSupplierReturnDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The DefaultView is shared per table, so any filter or sort already set on it also
            ' applies here.
            dgvProducts.DataSource = ReturnData.Tables("tblSupplierReturnDetail").DefaultView
            dvItems = New DataView(ReturnData.Tables("tblSupplierReturnItem"))
            dgvItems.DataSource = dvItems
            ShowItemsOfProduct()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub ShowItemsOfProduct()
        If dvItems Is Nothing Then Exit Sub
        If dgvProducts.CurrentRow Is Nothing Then
            ' When no product is current, -1 leaves the items grid empty, as long as no product
            ' has ID -1.
            dvItems.RowFilter = "ProductID = -1"
        Else
            ' The ID is concatenated into the filter text; for example, product 57 gives
            ' "ProductID = 57", which only works for numeric IDs.
            dvItems.RowFilter = "ProductID = " & CType(dgvProducts.CurrentRow.DataBoundItem, DataRowView)("ProductID")
        End If
    End Sub

    Private Sub dgvProducts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProducts.SelectionChanged
        ShowItemsOfProduct()
    End Sub

    Private Sub dgvItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItems.CurrentCellDirtyStateChanged
        ' A checkbox click is committed at once, so the tick reaches the DataRow without leaving
        ' the cell.
        If dgvItems.IsCurrentCellDirty Then dgvItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Ending the grid edits and then each binding's current edit pushes pending cell
            ' values into the DataRows before they are read below.
            dgvProducts.EndEdit()
            dgvItems.EndEdit()
            BindingContext(dgvProducts.DataSource).EndCurrentEdit()
            BindingContext(dgvItems.DataSource).EndCurrentEdit()
            Dim dtItems As DataTable = ReturnData.Tables("tblSupplierReturnItem")
            For Each drItem As DataRow In dtItems.Rows
                ' Deleted rows cannot be read by column, so they are skipped.
                If drItem.RowState = DataRowState.Deleted Then Continue For
                ' A null bReturned counts as unticked.
                Dim bReturned As Boolean = Not IsDBNull(drItem("bReturned")) AndAlso CBool(drItem("bReturned"))
                ' Writing only on a change leaves unchanged rows' RowState alone. For example, a
                ' ticked item with a null Quantity becomes 1, and an unticked item with 1 becomes
                ' 0.
                If CInt(IIf(IsDBNull(drItem("Quantity")), 0, drItem("Quantity"))) <> IIf(bReturned, 1, 0) Then drItem("Quantity") = IIf(bReturned, 1, 0)
            Next
            For Each drDetail As DataRow In ReturnData.Tables("tblSupplierReturnDetail").Rows
                If drDetail.RowState = DataRowState.Deleted Then Continue For
                ' DataTable.Select ignores dvItems' filter and skips deleted rows, so this finds
                ' every current item of the product, ticked or not.
                Dim drItems() As DataRow = dtItems.Select("ProductID = " & drDetail("ProductID"))
                Dim iQty As Integer
                If drItems.Length > 0 Then
                    ' For a product with items, the typed quantity is replaced; for example, 3
                    ' items with 2 ticked set Quantity to 2.
                    iQty = dtItems.Select("ProductID = " & drDetail("ProductID") & " AND bReturned = True").Length
                    If CInt(IIf(IsDBNull(drDetail("Quantity")), 0, drDetail("Quantity"))) <> iQty Then drDetail("Quantity") = iQty
                Else
                    ' Without items, the typed quantity stands. A negative one stops OK and keeps
                    ' the form open, though rows processed before it are already updated.
                    iQty = CInt(IIf(IsDBNull(drDetail("Quantity")), 0, drDetail("Quantity")))
                    If iQty < 0 Then
                        mCommon.MsgBox("A quantity can not be negative.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                End If
                ' bReturned follows the quantity: 0 gives False, 1 or more gives True.
                Dim bReturned As Boolean = iQty > 0
                If IsDBNull(drDetail("bReturned")) OrElse CBool(drDetail("bReturned")) <> bReturned Then drDetail("bReturned") = bReturned
            Next
            ' DialogResult is set before Close, which is how the owner learns that OK was pressed.
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
