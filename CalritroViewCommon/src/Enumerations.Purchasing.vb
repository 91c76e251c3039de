Namespace Enumerations

    ''' <summary>
    ''' The objects whose status types (tblStatusType) the screens list in their action menus,
    ''' as mCommon's object types number them. Invented number: it needs the real server's.
    ''' </summary>
    Public Enum enumStatusTypeEntityType
        PurchaseOrder = 5
    End Enum

End Namespace
