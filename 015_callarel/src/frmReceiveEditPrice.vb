' Lets the user change the price at which one purchase order line is received. On load it shows
' the row's order price and its current received price. On OK it checks the entry, rounds it,
' writes it to the product row (with Total recomputed), then copies it to the matching rows of the
' caller's tblGRNDetail table. The row and DataSet passed in are edited directly, so the caller
' sees the changes once the dialog returns OK.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Edits the cost at which a purchase order line is being received (frmGRN's Edit Price, for
''' users with right 1010): the product list row's PriceReceived and Total and the line's GRN
''' detail rows' ProductPrice. frmGRN recalculates its outstanding quantities and totals when the
''' dialog closes.
''' </summary>
Public Class frmReceiveEditPrice
    Inherits frmBase

    Friend WithEvents lblProduct As Label
    Friend WithEvents txtOrderPrice As TextBox
    Friend WithEvents txtReceivedPrice As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    ''' <summary>
    ''' The caller's product row and DataSet are edited directly; the location and container IDs
    ''' only narrow which GRN detail rows get the price.
    ''' </summary>
    Private ReadOnly mdrProduct As DataRow
    Private ReadOnly mbCheckLocation As Boolean
    Private ReadOnly miStoreLocationID As Integer
    Private ReadOnly miStoreContainerID As Integer
    Private ReadOnly mdsReceivableProduct As DataSet

    ''' <param name="drProduct">The line's tblProductList row.</param>
    ''' <param name="bCheckLocation">True when the GRN's rows are kept per store location: only the rows of iStoreLocationID (and iStoreContainerID when set) get the price.</param>
    Public Sub New(ByVal drProduct As DataRow, ByVal bCheckLocation As Boolean, ByVal iStoreLocationID As Integer, ByVal iStoreContainerID As Integer, ByVal dsReceivableProduct As DataSet)
        mdrProduct = drProduct
        mbCheckLocation = bCheckLocation
        miStoreLocationID = iStoreLocationID
        miStoreContainerID = iStoreContainerID
        mdsReceivableProduct = dsReceivableProduct
        Text = "calritro connect - " & mCommon.TranslateText("Edit Price")
        ClientSize = New Size(340, 150)
        lblProduct = New Label With {.Name = "lblProduct", .Location = New Point(12, 12), .Size = New Size(316, 20)}
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Order price:"), .Location = New Point(12, 45), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Received price:"), .Location = New Point(12, 75), .AutoSize = True})
        txtOrderPrice = New TextBox With {.Name = "txtOrderPrice", .Location = New Point(130, 42), .Width = 100, .ReadOnly = True, .TextAlign = HorizontalAlignment.Right}
        txtReceivedPrice = New TextBox With {.Name = "txtReceivedPrice", .Location = New Point(130, 72), .Width = 100, .TextAlign = HorizontalAlignment.Right}
        btnOK = New Button With {.Name = "btnOK", .Text = mCommon.TranslateText("OK"), .Location = New Point(128, 110), .Width = 96}
        btnCancel = New Button With {.Name = "btnCancel", .Text = mCommon.TranslateText("Cancel"), .Location = New Point(232, 110), .Width = 96}
        Controls.AddRange(New Control() {lblProduct, txtOrderPrice, txtReceivedPrice, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub frmReceiveEditPrice_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If mdrProduct.Table.Columns.Contains("ProductName") Then lblProduct.Text = mdrProduct("ProductName").ToString
        ' A DBNull order price is shown as 0.00.
        Dim dOrderPrice As Decimal = If(IsDBNull(mdrProduct("ProductPrice")), 0D, CDec(mdrProduct("ProductPrice")))
        txtOrderPrice.Text = dOrderPrice.ToString("0.00")
        ' With no received price yet, the order price is offered. For example, ProductPrice 12.5
        ' with PriceReceived DBNull fills both boxes with 12.50.
        txtReceivedPrice.Text = If(IsDBNull(mdrProduct("PriceReceived")), dOrderPrice, CDec(mdrProduct("PriceReceived"))).ToString("0.00")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' OrElse stops CDec from running on non-numeric text. Negative prices are refused, but
            ' zero is accepted.
            If Not IsNumeric(txtReceivedPrice.Text) OrElse CDec(txtReceivedPrice.Text) < 0 Then
                mCommon.MsgBox("Please enter a valid price.", MsgBoxStyle.Information, "calritro connect")
                txtReceivedPrice.Focus()
                Exit Sub
            End If
            ' Stored to four places even though the boxes show two. For example, 3.14159 is saved
            ' as 3.1416.
            Dim dPrice As Decimal = Math.Round(CDec(txtReceivedPrice.Text), 4)
            mdrProduct("PriceReceived") = dPrice
            ' Total is left untouched when the column is absent or QTYReceived is DBNull. For
            ' example, 4 received at 3.1416 gives 12.5664.
            If mdrProduct.Table.Columns.Contains("Total") AndAlso Not IsDBNull(mdrProduct("QTYReceived")) Then mdrProduct("Total") = CDec(mdrProduct("QTYReceived")) * dPrice
            Dim sFilter As String = "PurchaseOrderDetailID = " & mdrProduct("PurchaseOrderDetailID").ToString
            ' Location and container conditions are added only when the GRN tracks locations and
            ' an ID above zero is given. Without them, every detail row of the order line is
            ' updated.
            If mbCheckLocation AndAlso miStoreLocationID > 0 Then
                sFilter &= " AND StoreLocationID = " & miStoreLocationID
                If miStoreContainerID > 0 Then sFilter &= " AND StoreContainerID = " & miStoreContainerID
            End If
            ' If no rows match, only the product row changes.
            For Each dr As DataRow In mdsReceivableProduct.Tables("tblGRNDetail").Select(sFilter)
                dr("ProductPrice") = dPrice
            Next
            ' Only this path returns OK; Cancel or the close box leave the rows unchanged.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any failure, such as a missing table or column, reports the message and keeps the
            ' dialog open, so the user can try again. Rows already written before the failure stay
            ' changed.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
