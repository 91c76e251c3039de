Option Compare Text

Partial Public Module mCommon

    ''' <summary>
    ''' How a connection's credit check is paid, as the contract wizards keep the last choice in the
    ''' registry (CreditCheckPaymentBy: "Invoice" or "DirectDebit").
    ''' </summary>
    Public Class PaymentTypeCOD
        Public Const Invoice As String = "Invoice"
        Public Const DirectDebit As String = "DirectDebit"
    End Class

End Module
