' Edits the price by writing straight into the owning return note's tblSupplierReturnItem, so OK
' leaves the changed rows in that note's dataset and nothing is sent to a server here. Load and OK
' both find their rows through ItemRows. That means iProductID and iTrackableItemID must be set
' before the form is shown, and SalestarOwner must be a frmSupplierReturnNote, or the cast in
' ItemRows throws.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Edits the return price of one product on a supplier return note (the note's Edit Price
''' button): the item rows of iProductID (only iTrackableItemID's row for a trackable item, -1 for
''' a product that is not trackable) get the new ProductPrice, and their Total follows it.
''' </summary>
Public Class frmSupplierReturnEditPrice
    Inherits callarel.frmBase

    Public iProductID As Integer
    ''' <summary>
    ''' ItemRows adds the TrackableItemID condition only when this is above zero, so 0 also selects
    ''' every row of the product.
    ''' </summary>
    Public iTrackableItemID As Integer = -1

    Friend WithEvents lblPrice As Label
    Friend WithEvents txtPrice As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    Public Sub New()
        MyBase.New()
        lblPrice = New Label With {.Text = "Return Price", .Location = New Point(12, 19), .AutoSize = True}
        txtPrice = New TextBox With {.Name = "txtPrice", .Location = New Point(110, 16), .Width = 120, .TextAlign = HorizontalAlignment.Right}
        btnOK = New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(64, 52), .Size = New Size(80, 26)}
        ' Cancel has no handler: its DialogResult closes the form and the rows stay as they were.
        btnCancel = New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(150, 52), .Size = New Size(80, 26), .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {lblPrice, txtPrice, btnOK, btnCancel})
        ClientSize = New Size(246, 90)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmSupplierReturnEditPrice"
        Text = "Edit Price"
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>The owner's item rows whose price is edited.</summary>
    Private Function ItemRows() As DataRow()
        Dim dt As DataTable = CType(SalestarOwner, frmSupplierReturnNote).mdsMain.Tables("tblSupplierReturnItem")
        Dim sFilter As String = "ProductID=" & iProductID
        ' For example, product 12 with item 305 gives "ProductID=12 AND TrackableItemID=305".
        If iTrackableItemID > 0 Then sFilter &= " AND TrackableItemID=" & iTrackableItemID
        Return dt.Select(sFilter)
    End Function

    Private Sub frmSupplierReturnEditPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim drs() As DataRow = ItemRows()
            ' Only the first matching row's price is shown, even if the rows differ. A null price
            ' leaves the box empty.
            If drs.Length > 0 AndAlso Not IsDBNull(drs(0)("ProductPrice")) Then
                ' For example, 7.5 is shown as "7.50".
                txtPrice.Text = Format(CDec(drs(0)("ProductPrice")), "#0.00")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim decPrice As Decimal
            ' Zero is accepted and negative prices are not. Parsing follows the current culture.
            If Not Decimal.TryParse(txtPrice.Text.Trim, decPrice) OrElse decPrice < 0 Then
                mCommon.MsgBox("Please enter a valid price.", MsgBoxStyle.Information, "calritro connect")
                txtPrice.Focus()
                Exit Sub
            End If
            For Each dr As DataRow In ItemRows()
                dr("ProductPrice") = decPrice
                ' A null Quantity counts as 0, so Total becomes 0. For example, price 7.50 with
                ' quantity 4 gives Total 30.00.
                dr("Total") = decPrice * CDec(IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity")))
            Next
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
