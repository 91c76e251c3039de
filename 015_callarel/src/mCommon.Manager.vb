Option Compare Text

''' <summary>
''' Members of callarel's mCommon that the manager window (frmManager) reads.
''' </summary>
Partial Public Module mCommon

    ''' <summary>The title of the manager window's message boxes.</summary>
    Public Const theSystemMessageTitle As String = sApplicationName

    ''' <summary>E-mail types (the server's e-mail template types) of the standard e-mails.</summary>
    Public Enum EmailStndrdFncID
        INVOICE = 3
    End Enum

    ''' <summary>E-mail types (the server's e-mail template types) the manager window queues.</summary>
    Public Class EmailType
        Public Const SaleOrderReady As Integer = 5

        Public Enum enumEmailTypes
            DespatchCollectionPending = 4
        End Enum
    End Class

    ''' <summary>The outcome of a proof review (the proof review status list's values).</summary>
    Public Enum ServiceProofStatus
        Accept = 1
        Reject = 2
    End Enum
End Module
