' Lists the dealer's invoices between the two filter dates; the range starts at one month before
' today.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Invoices raised between two dates (the main window's Invoice Report button).
''' </summary>
Public Class frmInvoiceReport
    Inherits frmListScreen

    Friend WithEvents dtpFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100, .Value = Date.Today.AddMonths(-1)}
    Friend WithEvents dtpTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100}

    Public Sub New()
        MyBase.New("frmInvoiceReport", "Invoice Report", False)
        AddFilter("From", dtpFrom)
        AddFilter("To", dtpTo)
    End Sub

    Protected Overrides Function ListData() As DataSet
        ' Moves the To date to its last second (midnight, plus one day, minus one second gives
        ' 23:59:59), so invoices raised that day are included.
        Return Common.oWS.InvoiceReport(dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), cSession.DealerCode)
    End Function

End Class
