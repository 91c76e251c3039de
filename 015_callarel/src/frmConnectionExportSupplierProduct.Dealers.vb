Option Compare Text

Partial Public Class frmConnectionExportSupplierProduct

    ''' <summary>
    ''' The list frmDealerConnectionDetails opens it for, as the title type the grid's columns
    ''' follow: 1 the undefined products (names only), 2 the unmatched ones (with their codes).
    ''' </summary>
    Public WriteOnly Property iScope() As Integer
        Set(ByVal value As Integer)
            miTitleType = value
        End Set
    End Property
End Class
