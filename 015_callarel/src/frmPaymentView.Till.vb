Partial Public Class frmPaymentView

    ''' <summary>What SetFormStatus prepares the form for: a new payment (1) or the selected one (2).</summary>
    Private Enum Category
        Add = 1
        Browse = 2
    End Enum

    Private Enum FormStatus
        EDI = Category.Browse
    End Enum

    ''' <summary>
    ''' tblCustomerAccountDetail.PaymentTypeID of a payment applied to an invoice or a cash refund
    ''' given against a credit note (INVENTED numbers: they need the real server's).
    ''' </summary>
    Private Enum PaymentType
        PaymentReceived = 1
        CashRefundGiven = 2
    End Enum

End Class
