' Converts amounts between net and VAT-inclusive figures using the percentage in dTaxRate; the two
' conversions undo each other.
Imports System.Data.SqlClient

Partial Public Class frmB2BFinancialDetailEdit
    Inherits frmBase

    Private Function FiguresWithVAT(ByVal dValue As Decimal) As Decimal
        Try
            ' At rate 20, 100 becomes 120.
            dValue = dValue + (dValue * dTaxRate / 100)
            Return dValue
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Private Function FiguresWithoutVAT(ByVal dValue As Decimal) As Decimal
        Try
            ' 120 at rate 20 gives 120*100/120 = 100; any arithmetic failure returns 0.
            dValue = (dValue * 100 / (dTaxRate + 100))
            Return dValue
        Catch ex As Exception
            Return 0
        End Try
    End Function



    Private Sub grCashBackDiscount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grCashBackDiscount.Enter

    End Sub
End Class
