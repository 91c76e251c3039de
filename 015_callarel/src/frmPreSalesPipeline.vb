Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The pre-sales pipeline of every campaign between two dates (the main window's Pre-Sale
''' Pipeline button).
''' </summary>
Public Class frmPreSalesPipeline
    Inherits frmListScreen

    Friend WithEvents dtpFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100, .Value = Date.Today.AddMonths(-1)}
    Friend WithEvents dtpTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100}

    Public Sub New()
        MyBase.New("frmPreSalesPipeline", "Pre-Sales Pipeline", False)
        AddFilter("From", dtpFrom)
        AddFilter("To", dtpTo)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.PreSalesPipelineSearch(0, 0, dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), cSession.DealerCode)
    End Function

End Class
