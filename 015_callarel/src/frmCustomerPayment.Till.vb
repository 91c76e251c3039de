Partial Public Class frmCustomerPayment

    ''' <summary>
    ''' The payment methods of tblPayment.PaymentMethodID (1 cash, 2 cheque, 3 debit card, 4 credit
    ''' card, 6 BACS, 7 voucher, as tblShiftDetail and frmPaymentView number them). Load is no
    ''' method: it resets the screen.
    ''' </summary>
    Private Enum PaymentMethods
        Load = 0
        Cash = 1
        Cheque = 2
        DebitCard = 3
        CreditCard = 4
        PaymentOnAccount = 5
        BACS = 6
        Voucher = 7
        Vouchers = 7
        BankTransfer = 8
        Contra = 9
        CreditDebitCard = 11
        CreditCardByPaymentOffice = 12
    End Enum

    ''' <summary>
    ''' The currency a payment is taken in: its rate against the base currency from the given
    ''' date, as frmReceivedPaymentBatch and frmDealer hold it.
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
