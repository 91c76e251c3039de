Option Compare Text

''' <summary>
''' Members of Calritro.View.Common.mCommon that callarel's code calls through its own mCommon.
''' </summary>
Partial Public Module mCommon

    Public Function TranslateText(ByVal sText As String, Optional ByVal sPrefix As String = "") As String
        Return Calritro.View.Common.mCommon.TranslateText(sText, sPrefix)
    End Function
End Module
