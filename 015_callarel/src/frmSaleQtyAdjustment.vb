' Extends the shared sale quantity adjustment form so that editing exchange rates first checks the
' logged-in employee's rights, then opens this application's exchange rate dialog seeded from the
' customer currency on the form. On load, the window title is set through translation.
Option Compare Text
Option Explicit On
Imports callarel.cCommon
Imports Calritro.View.Common
Imports System.Windows.Forms


Partial Public Class frmSaleQtyAdjustment
    Inherits Calritro.View.Sale.frmSaleQtyAdjustment


    ''' <summary>
    ''' This function brings up exchange rates edit dialog
    ''' </summary>
    Protected Overrides Function ShowSaleExchangeRateEdit() As Boolean
        Try
            ' The rights check runs before any dialog is built, so a refused employee sees only
            ' the information message.
            If Not frmUserRightsValidate.VerifyUserRight(1082, 2, cSession.LogedInEmployeeID, True) Then
                Call MsgBox("You don't have rights to change exchange rates.", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If
            Dim frmSaleExchangeRate As callarel.frmSaleExchangeRate
            frmSaleExchangeRate = New callarel.frmSaleExchangeRate
            frmSaleExchangeRate.SalestarOwner = Me
            ' The customer currency option's Tag must hold a CurrencyDetails; a missing or
            ' different value throws here, and the handler below reports it.
            frmSaleExchangeRate.ExchaneCurrecySymbol = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            frmSaleExchangeRate.ExchangeRate = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            frmSaleExchangeRate.CurrencyID = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ID
            frmSaleExchangeRate.EmployeeID = cSession.LogedInEmployeeID
            frmSaleExchangeRate.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            frmSaleExchangeRate.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            frmSaleExchangeRate.Dispose()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "salestar connect", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function


    Private Sub frmSaleQtyAdjustment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = TranslateText("select product", "")
    End Sub
End Class
