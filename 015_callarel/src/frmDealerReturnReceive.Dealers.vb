Option Compare Text

''' <summary>Codes the dealer return receipt writes to the invoice it raises.</summary>
Partial Public Class frmDealerReturnReceive
    Inherits frmBase

    ''' <summary>The object type the invoice's reference is numbered under.</summary>
    Private Enum Reference
        Invoice = mCommon.ObjectType.Invoice
    End Enum

    ''' <summary>The invoice's status (InvoiceStatusID).</summary>
    Private Enum Invoice
        Incomplete = 1
        Pending_Payment = 2
        Complete = 3
    End Enum
End Class
