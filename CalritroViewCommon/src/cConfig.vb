Option Compare Text

''' <summary>
''' Codes of the server's tables that the despatch screens compare with and pass to the stock
''' audit (the same numbers callarel's despatch forms write as literals).
''' </summary>
Public Class cConfig

    Public Enum SaleOrderType
        SimCardOnly = 1
    End Enum

    Public Enum InventoryTypes
        Sale = 6
    End Enum

    Public Enum InventoryActions
        Available = 1
        Allocate = 2
        Reserve = 3
    End Enum

    ''' <summary>
    ''' Plain Integer constants: the despatch screens compare them with Object.Equals against the
    ''' Integer a column's extended property holds, which an Enum value would never equal.
    ''' </summary>
    Public Class TrackableFormatTypeID
        Public Const PayAsYouGo As Integer = 3
    End Class
End Class
