Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Connections made between two dates, over every country, region, site, network, supplier and
''' product category (the main window's Extensive Connection Report button).
''' </summary>
Public Class frmExtensiveConnReport
    Inherits frmListScreen

    Friend WithEvents dtpFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100, .Value = Date.Today.AddMonths(-1)}
    Friend WithEvents dtpTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100}

    Public Sub New()
        MyBase.New("frmExtensiveConnReport", "Extensive Connection Report", False)
        AddFilter("From", dtpFrom)
        AddFilter("To", dtpTo)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.NettConnectionReport(dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), 0, 0, 0, 0, 0, 0, cSession.DealerCode)
    End Function

End Class
