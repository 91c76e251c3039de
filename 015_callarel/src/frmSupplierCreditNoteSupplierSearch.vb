''' <summary>
''' The supplier picker a new supplier credit note starts from (frmSupplierCreditNote's New): the
''' supplier search, whose Select hands back the picked SupplierID (0 when cancelled).
''' </summary>
Public Class frmSupplierCreditNoteSupplierSearch
    Inherits frmSupplierSearch

    ''' <summary>The screen that opened the search.</summary>
    Public Property SalestarOwner As Form

End Class
