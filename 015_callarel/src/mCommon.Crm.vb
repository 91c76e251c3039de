Option Compare Text

''' <summary>
''' The query builder's field data types (the DataTypeID of a query field; a field with a look-up
''' query is shown as a combo box, 0). Text types are quoted in the built query, numbers are not.
''' </summary>
Partial Public Module mCommon

    Public Const comboBox As Integer = 0
    Public Const shortText As Integer = 1
    Public Const wholeNumber As Integer = 2
    Public Const yesNo As Integer = 4
    Public Const currencyNUmeric As Integer = 5
    Public Const decimalNumber As Integer = 6
    Public Const dateField As Integer = 7
    Public Const Percentage As Integer = 8

    ''' <summary>
    ''' Whether the text is one e-mail address (name@domain.tld or name@[n.n.n.n]).
    ''' </summary>
    Public Function ValidateEmail(ByVal Email As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(Email, "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
    End Function

    ''' <summary>
    ''' The kinds of sale order the call screens' sale history tells apart (as Common's
    ''' cEnums.SaleOrderTypes: a return is 2; a repair is 3).
    ''' </summary>
    Public Enum SaleOrderTypes As Integer
        RETURN_SALE = 2
        Repair = 3
    End Enum

    ''' <summary>
    ''' How a sale was made (SaleOperationID of the sale history): a cash buy of a customer's
    ''' handset opens no sale screen from the campaign.
    ''' </summary>
    Public Enum SaleOperationType As Integer
        CashBuy = 2
    End Enum

End Module
