Option Compare Text

''' <summary>
''' Controls and layout for this class live in its designer file.
''' </summary>
Public Class frmImportLeadsMapFields
    Inherits callarel.frmBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
