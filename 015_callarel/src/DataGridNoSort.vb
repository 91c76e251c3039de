''' <summary>
''' A DataGrid whose rows stay in the order they were bound: a click on a column header does not
''' sort them.
''' </summary>
Public Class DataGridNoSort
    Inherits DataGrid

    Public Sub New()
        MyBase.New()
        Me.AllowSorting = False
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If Me.HitTest(e.X, e.Y).Type = DataGrid.HitTestType.ColumnHeader Then Return
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If Me.HitTest(e.X, e.Y).Type = DataGrid.HitTestType.ColumnHeader Then Return
        MyBase.OnMouseUp(e)
    End Sub
End Class
