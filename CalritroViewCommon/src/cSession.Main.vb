Option Compare Text

''' <summary>
''' Session members that callarel's main pieces set (mCommon.8.vb ReloadPrinter).
''' </summary>
Partial Public Class cSession
    ''' <summary>
    ''' The workstation's box-label printer; the report printer when the workstation names none.
    ''' </summary>
    Public Shared Property BoxLabelPrinter As String
End Class
