''' <summary>
''' A DataGrid text column shown on a yellow ground, pale yellow where it may be edited, as
''' mCommon.AddDataGridViewColumn shows the grid views' ColoredTextColumn. A selected row keeps
''' the grid's selection colours.
''' </summary>
Public Class DataGridColoredTextBoxColumn
    Inherits DataGridTextBoxColumn

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        Dim dgOwner As DataGrid = If(Me.DataGridTableStyle Is Nothing, Nothing, Me.DataGridTableStyle.DataGrid)
        If dgOwner IsNot Nothing AndAlso dgOwner.IsSelected(rowNum) Then
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
            Return
        End If
        Using brColour As New SolidBrush(If(Me.ReadOnly, Color.Yellow, Color.FromArgb(&HFF, &HFF, &HC0)))
            MyBase.Paint(g, bounds, source, rowNum, brColour, foreBrush, alignToRight)
        End Using
    End Sub
End Class
