Option Compare Text

Namespace Global.System.Windows.Forms

    ''' <summary>
    ''' The look of a CustomTabControll's tabs.
    ''' </summary>
    Public Enum TabStyle
        None = 0
        [Default] = 1
        VisualStudio = 2
        Rounded = 3
        Angled = 4
        Chrome = 5
        IE8 = 6
        VS2010 = 7
    End Enum

    ''' <summary>
    ''' The drawing settings of a CustomTabControll's tabs; ShowTabCloser draws a closer on each tab.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Class TabStyleProvider
        Public Property BorderColor As Drawing.Color = Drawing.SystemColors.ControlDark
        Public Property BorderColorHot As Drawing.Color = Drawing.SystemColors.ControlDark
        Public Property BorderColorSelected As Drawing.Color = Drawing.SystemColors.ControlDark
        Public Property CloserColor As Drawing.Color = Drawing.Color.DarkGray
        Public Property CloserColorActive As Drawing.Color = Drawing.Color.Black
        Public Property FocusTrack As Boolean
        Public Property HotTrack As Boolean
        Public Property ImageAlign As Drawing.ContentAlignment = Drawing.ContentAlignment.MiddleLeft
        Public Property Opacity As Single = 1.0!
        Public Property Overlap As Integer
        Public Property Padding As Drawing.Point = New Drawing.Point(6, 3)
        Public Property Radius As Integer
        Public Property ShowTabCloser As Boolean
        Public Property TextColor As Drawing.Color = Drawing.SystemColors.ControlText
        Public Property TextColorDisabled As Drawing.Color = Drawing.SystemColors.ControlDark
        Public Property TextColorSelected As Drawing.Color = Drawing.SystemColors.ControlText
    End Class

    ''' <summary>
    ''' The tab control of the tabbed main window (frmMainTabbed.tcMain): with
    ''' DisplayStyleProvider.ShowTabCloser each tab draws a closer; a click on it raises TabClosing,
    ''' and the page is removed unless a handler cancels.
    ''' </summary>
    Public Class CustomTabControll
        Inherits TabControl

        Private Const CloserSize As Integer = 12

        Public Event TabClosing As TabControlCancelEventHandler

        Public Sub New()
            Me.DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub

        Public Property DisplayStyle As TabStyle = TabStyle.Default

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DisplayStyleProvider As New TabStyleProvider

        Private Function CloserBounds(ByVal iIndex As Integer) As Drawing.Rectangle
            Dim rTab As Drawing.Rectangle = GetTabRect(iIndex)
            Return New Drawing.Rectangle(rTab.Right - CloserSize - 4, rTab.Top + (rTab.Height - CloserSize) \ 2, CloserSize, CloserSize)
        End Function

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            MyBase.OnDrawItem(e)
            If e.Index < 0 OrElse e.Index >= TabPages.Count Then Exit Sub
            Dim bSelected As Boolean = (e.Index = SelectedIndex)
            Dim oColor As Drawing.Color = If(bSelected, DisplayStyleProvider.TextColorSelected, DisplayStyleProvider.TextColor)
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, e.Bounds, oColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            If DisplayStyleProvider.ShowTabCloser Then
                Using oPen As New Drawing.Pen(If(bSelected, DisplayStyleProvider.CloserColorActive, DisplayStyleProvider.CloserColor), 2)
                    Dim r As Drawing.Rectangle = CloserBounds(e.Index)
                    e.Graphics.DrawLine(oPen, r.Left + 2, r.Top + 2, r.Right - 2, r.Bottom - 2)
                    e.Graphics.DrawLine(oPen, r.Right - 2, r.Top + 2, r.Left + 2, r.Bottom - 2)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If Not DisplayStyleProvider.ShowTabCloser OrElse e.Button <> MouseButtons.Left Then Exit Sub
            For i As Integer = 0 To TabPages.Count - 1
                If CloserBounds(i).Contains(e.Location) Then
                    Dim oPage As TabPage = TabPages(i)
                    Dim oArgs As New TabControlCancelEventArgs(oPage, i, False, TabControlAction.Deselecting)
                    RaiseEvent TabClosing(Me, oArgs)
                    If Not oArgs.Cancel Then
                        TabPages.Remove(oPage)
                        oPage.Dispose()
                    End If
                    Exit For
                End If
            Next
        End Sub
    End Class
End Namespace
