''' <summary>
''' Turns control events into public events, passing on the original sender and arguments so
''' subscribers can tell which control fired.
''' </summary>
Public Class SupplierReplacement
    Public Event txtScanItemKeyUp As EventHandler
    Private Sub txtScanItem_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        ' Only Enter is passed on, so ordinary keystrokes in the field never reach subscribers.
        If e.KeyCode = Keys.Enter Then
            RaiseEvent txtScanItemKeyUp(sender, e)
        End If
    End Sub

    Public Event btnSearchItemClick As EventHandler
    Private Sub btnSearchItem_Click(sender As System.Object, e As System.EventArgs) Handles btnSearchItem.Click
        RaiseEvent btnSearchItemClick(sender, e)
    End Sub

    Public Event btnAddItemClick As EventHandler
    ''' <summary>
    ''' Both buttons raise this one event, so subscribers must check sender to tell btnAddItem from
    ''' btnReceiveReplacement.
    ''' </summary>
    Private Sub btnAddItem_Click(sender As System.Object, e As System.EventArgs) Handles btnAddItem.Click, btnReceiveReplacement.Click
        RaiseEvent btnAddItemClick(sender, e)
    End Sub
End Class
