Option Compare Text

''' <summary>
''' The forms' tool tip: the text set on a control is shown in the signed-in language.
''' </summary>
Public Class ToolTip
    Inherits System.Windows.Forms.ToolTip

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyBase.New(container)
    End Sub

    Public Shadows Sub SetToolTip(ByVal control As Control, ByVal caption As String)
        MyBase.SetToolTip(control, TranslateText(caption, ""))
    End Sub
End Class
