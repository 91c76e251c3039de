''' <summary>
''' The combo box DataGridComboBoxColumn shows over a DataGrid cell while it is edited. It lets
''' no key-up message through, so the key that ends a choice (Tab, Enter) is not handled a second
''' time as the grid takes the focus back.
''' </summary>
Public Class NoKeyUpCombo
    Inherits ComboBox

    Private Const WM_KEYUP As Integer = &H101

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_KEYUP Then Return
        MyBase.WndProc(m)
    End Sub
End Class
