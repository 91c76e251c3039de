Option Compare Text

''' <summary>Codes the dealer return receipt writes to the credit invoice it raises.</summary>
Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase

    ''' <summary>The invoice's type (InvoiceTypeID): a dealer return raises a credit.</summary>
    Private Enum Invoicetype
        Sale = 1
        Credit = 2
    End Enum

    ''' <summary>The invoice's status (InvoiceStatusID).</summary>
    Private Enum InvoiceStatus
        NotPaid = 2
        Printed = 3
    End Enum

    ''' <summary>The channel of the credit.</summary>
    Private Enum Channel
        Retail = mCommon.SaleOrderChannel.Retail
    End Enum

    ''' <summary>The customizable report types (CustomizableReportTypeID) the receipt prints.</summary>
    Private Enum EnumCustomizableType
        Invoice = 1
    End Enum
End Class
