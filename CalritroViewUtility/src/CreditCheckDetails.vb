''' <summary>
''' A credit check result that a connection wizard hands back to the sale (frmRetailNew
''' AddCreditCheckResult), which keeps one per handset, keyed by IMEINumber.
''' </summary>
Public Class CreditCheckDetails
    Public Property IMEINumber As String
End Class
