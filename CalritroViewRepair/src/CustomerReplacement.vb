' A fixed-layout control whose handlers re-raise a button click or an Enter key as a public event,
' passing the inner control as sender. The selected-product row sits in a panel that starts
' hidden, and nothing in this class shows it or fills its labels.
Imports Calritro.View.Common.mCommon

''' <summary>
''' The replacement issued to the customer: the scanned or searched item (txtScanItem, Enter passed
''' on as txtScanItemKeyUp), the chosen product with its price, and the supplier-replaced item
''' that may be handed on instead.
''' </summary>
Public Class CustomerReplacement
    Inherits UserControl

    Public Event txtScanItemKeyUp As KeyEventHandler
    Public Event btnSearchItemClick As EventHandler
    Public Event btnRemoveSelectedClick As EventHandler
    Public Event btnSelectSupplierReplacedItemClick As EventHandler

    Public WithEvents txtScanItem As New TextBox With {.Location = New Point(120, 6), .Width = 200}
    Public WithEvents btnSearchItem As New Button With {.Text = TranslateText("Search", ""), .Location = New Point(326, 4), .Width = 70}
    Public WithEvents btnSelectSupplierReplacedItem As New Button With {.Text = TranslateText("Supplier replaced item", ""), .Location = New Point(402, 4), .Width = 150}
    ''' <summary>
    ''' Starts hidden. Its labels and Remove button are its children (see the constructor), so
    ''' hiding the panel hides all three.
    ''' </summary>
    Public pnlSelectedProduct As New Panel With {.Location = New Point(0, 32), .Size = New Size(636, 28), .Visible = False}
    Public lblSelectedProduct As New Label With {.AutoSize = True, .Location = New Point(120, 6)}
    Public lblSellingPrice As New Label With {.AutoSize = True, .Location = New Point(420, 6)}
    Public WithEvents btnRemoveSelected As New Button With {.Text = TranslateText("Remove", ""), .Location = New Point(540, 2), .Width = 70}

    Public Sub New()
        Size = New Size(640, 64)
        pnlSelectedProduct.Controls.AddRange(New Control() {lblSelectedProduct, lblSellingPrice, btnRemoveSelected})
        Controls.AddRange(New Control() {New Label With {.Text = TranslateText("Scan item", ""), .AutoSize = True, .Location = New Point(6, 9)}, txtScanItem, btnSearchItem, btnSelectSupplierReplacedItem, pnlSelectedProduct})
    End Sub

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtScanItem.KeyUp
        ' Only Enter is passed on. Every other key release is dropped here, so host handlers need
        ' not filter keys.
        If e.KeyCode = Keys.Enter Then RaiseEvent txtScanItemKeyUp(sender, e)
    End Sub

    Private Sub btnSearchItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchItem.Click
        ' The sender passed on is btnSearchItem itself, not this control, and the same holds for
        ' the other relays below.
        RaiseEvent btnSearchItemClick(sender, e)
    End Sub

    Private Sub btnRemoveSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveSelected.Click
        RaiseEvent btnRemoveSelectedClick(sender, e)
    End Sub

    Private Sub btnSelectSupplierReplacedItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectSupplierReplacedItem.Click
        RaiseEvent btnSelectSupplierReplacedItemClick(sender, e)
    End Sub
End Class
