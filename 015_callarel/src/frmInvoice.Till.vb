Partial Public Class frmInvoice

    ''' <summary>
    ''' The currency an invoice is raised in (kept in rdoCurrecyCustomer.Tag): its rate against the
    ''' base currency from the given date, as frmReceivedPaymentBatch and frmDealer hold it.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
        Public IsBaseCurrency As Boolean
    End Structure

End Class
