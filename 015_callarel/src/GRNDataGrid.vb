''' <summary>
''' The DataGrid in which goods are received by typing or scanning their numbers (IMEI, serial).
''' A scanner ends each number with Enter: here Enter moves on to the next cell of the row and,
''' after the last one, keeps what was typed and leaves the grid, so that the receiving forms
''' take the number when the grid is left (dgSelected_Leave).
''' </summary>
Public Class GRNDataGrid
    Inherits DataGrid

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData <> Keys.Enter OrElse Me.DataSource Is Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)
        Dim cmRows As CurrencyManager = CType(Me.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
        Dim iColumns As Integer = If(Me.TableStyles.Count > 0, Me.TableStyles(0).GridColumnStyles.Count, cmRows.GetItemProperties().Count)
        Dim dgcCurrent As DataGridCell = Me.CurrentCell
        If dgcCurrent.ColumnNumber < iColumns - 1 Then
            Me.CurrentCell = New DataGridCell(dgcCurrent.RowNumber, dgcCurrent.ColumnNumber + 1)
        Else
            If Me.TableStyles.Count > 0 AndAlso iColumns > 0 Then Me.EndEdit(Me.TableStyles(0).GridColumnStyles(dgcCurrent.ColumnNumber), dgcCurrent.RowNumber, False)
            If Me.Parent IsNot Nothing Then Me.Parent.SelectNextControl(Me, True, True, False, True)
        End If
        Return True
    End Function
End Class
