''' <summary>
''' A DataGrid column that shows only an icon: the cell's value is the index of the image in the
''' column's ImageList; a cell with no such index stays blank. There is nothing to type in it.
''' </summary>
Public Class DataGridIconOnlyColumn
    Inherits DataGridTextBoxColumn

    Private mIcons As ImageList

    Public Sub New(ByVal ilIcons As ImageList)
        MyBase.New()
        mIcons = ilIcons
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        g.FillRectangle(backBrush, bounds)
        Dim oValue As Object = GetColumnValueAtRow(source, rowNum)
        If mIcons Is Nothing OrElse oValue Is Nothing OrElse IsDBNull(oValue) OrElse Not IsNumeric(oValue) Then Return
        Dim iIndex As Integer = CInt(oValue)
        If iIndex < 0 OrElse iIndex >= mIcons.Images.Count Then Return
        Dim imgIcon As Image = mIcons.Images(iIndex)
        g.DrawImage(imgIcon, bounds.X + (bounds.Width - imgIcon.Width) \ 2, bounds.Y + (bounds.Height - imgIcon.Height) \ 2, imgIcon.Width, imgIcon.Height)
    End Sub

    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
    End Sub
End Class
