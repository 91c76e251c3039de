Partial Public Class frmCustomer

    ''' <summary>
    ''' Set by frmConnectionDisconnection when one of the customer's connections changed. This
    ''' screen lists no connections (frmCustomerB2B, which does, has its own), so it has nothing
    ''' to reload.
    ''' </summary>
    Public WriteOnly Property RefreshConnectionDetail() As Boolean
        Set(ByVal value As Boolean)
        End Set
    End Property

End Class
