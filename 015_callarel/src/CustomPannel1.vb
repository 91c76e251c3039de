' Draws a rounded-rectangle outline in ForeColor around the client area, but only when Diameter is
' positive. Each corner is a quarter-circle arc whose bounding square has side Diameter, and
' straight lines join the arcs. The panel redraws on every resize and is double-buffered. It also
' accepts a transparent background colour.
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Partial Public Class CustomPannel1 : Inherits System.Windows.Forms.Panel

    Private iDiameter As Integer
    Private iPadding As Integer = 5

    Public Sub New()


        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        ' Applies the SetStyle flags above at once, so the first paint already uses double
        ' buffering and redraws on resize.
        UpdateStyles()
    End Sub

    Public Property Diameter() As Integer
        Get
            Return iDiameter
        End Get
        Set(ByVal value As Integer)
            iDiameter = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' A Diameter of zero or less skips the outline, and only the base panel painting happens.
        If Diameter > 0 Then
            DrawRoundedRectangle(e)
        End If

    End Sub
    Private Sub DrawRoundedRectangle(ByVal e As PaintEventArgs)

        Dim g As Graphics = e.Graphics
        Dim r As Rectangle = Me.ClientRectangle
        Dim p As New Pen(Me.ForeColor)
        Dim baseRect As RectangleF
        Dim arcRectangle As RectangleF
        Dim x, y, w, h, d As Integer
        x = r.X
        y = r.Y
        ' The padding keeps the right and bottom strokes inside the client area. For example, a
        ' 100 x 50 client gives w = 95 and h = 45, so the right edge is drawn at x = 95.
        w = r.Width - iPadding
        h = r.Height - iPadding
        d = Diameter


        baseRect = New RectangleF(x, y, w, h)
        ' The arc square starts at the top-left corner and then moves clockwise: to the top-right,
        ' the bottom-right, then the bottom-left. Each move changes only X or Y, so this drawing
        ' order is required.
        arcRectangle = New RectangleF(baseRect.Location, New SizeF(d, d))
        g.DrawArc(p, arcRectangle, 180, 90)

        ' Each straight side starts and ends half a diameter in from the corners, where the arcs
        ' end. CInt rounds halves to even: d = 15 gives 8, and d = 5 gives 2.
        g.DrawLine(p, x + CInt(d / 2), y, x + w - CInt(d / 2), y)


        arcRectangle.X = baseRect.Right - d
        g.DrawArc(p, arcRectangle, 270, 90)

        g.DrawLine(p, x + w, y + CInt(d / 2), x + w, y + h - CInt(d / 2))


        arcRectangle.Y = baseRect.Bottom - d
        g.DrawArc(p, arcRectangle, 0, 90)

        g.DrawLine(p, x + CInt(d / 2), y + h, x + w - CInt(d / 2), y + h)


        arcRectangle.X = baseRect.Left
        g.DrawArc(p, arcRectangle, 90, 90)

        g.DrawLine(p, x, y + CInt(d / 2), x, y + h - CInt(d / 2))
        p.Dispose()

    End Sub

End Class
