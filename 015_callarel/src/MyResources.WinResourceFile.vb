Option Compare Text

Namespace My.Resources
    ''' <summary>
    ''' The forms read their button and background images as My.Resources.WinResourceFile.X: the
    ''' shared images of callarel's WinResourceFile.
    ''' </summary>
    Friend Class WinResourceFile
        Inherits Global.callarel.WinResourceFile
    End Class
End Namespace
