Option Compare Text

Partial Public Class frmDealerConnectionReturnOptions

    ''' <summary>
    ''' The exchange product the product searches and trackable item pickers hand back (with its
    ''' trackable item row, or Nothing): the same as ProductIDs; SeachCompleted tells whether it
    ''' was taken.
    ''' </summary>
    Default Public WriteOnly Property SelectedProductID(ByVal drTrackableItem As DataRow) As Integer()
        Set(ByVal value As Integer())
            ProductIDs(drTrackableItem) = value
        End Set
    End Property

    ''' <summary>The dispatched items picker's name for SelectedProductID.</summary>
    Public WriteOnly Property GetSelectedProducts(ByVal drTrackableItem As DataRow) As Integer()
        Set(ByVal value As Integer())
            ProductIDs(drTrackableItem) = value
        End Set
    End Property
End Class
