Partial Public Class frmSaleReturnForChannel

    ''' <summary>Every component of the returned connections is to be disconnected (the consumer return's Disconnect All box).</summary>
    Public Property DisconnectAllConnectionComponents As Boolean

End Class
