Imports System.Windows.Forms.VisualStyles

''' <summary>
''' A DataGridView button cell that can be shown disabled (Enabled = False), greyed out, on rows
''' where the button does nothing: frmCustomerCashBack's More Info, frmGlobalPurchaseOrder's
''' supplier button. The forms' click handlers still check the row themselves.
''' </summary>
Public Class DataGridViewDisableButtonCell
    Inherits DataGridViewButtonCell

    Private mEnabled As Boolean = True

    Public Property Enabled() As Boolean
        Get
            Return mEnabled
        End Get
        Set(ByVal value As Boolean)
            mEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The grid makes its cells by cloning; the copy keeps the state.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim oCell As DataGridViewDisableButtonCell = CType(MyBase.Clone(), DataGridViewDisableButtonCell)
        oCell.Enabled = mEnabled
        Return oCell
    End Function

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        If mEnabled Then
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            Return
        End If
        If (paintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then
            Using brBack As New SolidBrush(cellStyle.BackColor)
                graphics.FillRectangle(brBack, cellBounds)
            End Using
        End If
        If (paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border Then
            PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
        End If
        Dim rcBorders As Rectangle = BorderWidths(advancedBorderStyle)
        Dim rcButton As New Rectangle(cellBounds.X + rcBorders.X + 1, cellBounds.Y + rcBorders.Y + 1, _
            cellBounds.Width - rcBorders.X - rcBorders.Width - 2, cellBounds.Height - rcBorders.Y - rcBorders.Height - 2)
        If rcButton.Width <= 0 OrElse rcButton.Height <= 0 Then Return
        ButtonRenderer.DrawButton(graphics, rcButton, PushButtonState.Disabled)
        If TypeOf formattedValue Is String Then
            TextRenderer.DrawText(graphics, CStr(formattedValue), cellStyle.Font, rcButton, SystemColors.GrayText)
        End If
    End Sub
End Class

''' <summary>
''' A button column whose cells are DataGridViewDisableButtonCells.
''' </summary>
Public Class DataGridViewDisableButtonColumn
    Inherits DataGridViewButtonColumn

    Public Sub New()
        Me.CellTemplate = New DataGridViewDisableButtonCell()
    End Sub
End Class
