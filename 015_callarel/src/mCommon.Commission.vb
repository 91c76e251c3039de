Option Compare Text

Partial Public Module mCommon

    ''' <summary>
    ''' The caption of the commission screens' message boxes.
    ''' </summary>
    Public Const cProjectName As String = "calritro connect"

End Module
