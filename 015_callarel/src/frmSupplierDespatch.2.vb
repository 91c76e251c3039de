' Holds shared state common to every instance of this form: a SortedList that starts empty and
' four Boolean print flags that start False.
Partial Public Class frmSupplierDespatch
    Inherits frmBase

    Public Shared lstDespatchStatusType As SortedList = New SortedList

    Public Shared bThisStagePrintInvoice As Boolean = False
    Public Shared bThisStagePrintDespatchNote As Boolean = False
    Public Shared bThisStagePrintCashBackVouchers As Boolean = False
    Public Shared bThisStagePrintConnectionList As Boolean = False

End Class
