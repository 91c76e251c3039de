Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Where the signed-in site's stock of a product came from and went (the main window's Stock
''' Tracker button): the stock history found by product code or name.
''' </summary>
Public Class frmStockTracker
    Inherits frmListScreen

    Friend WithEvents txtProductCode As New TextBox With {.Width = 120}
    Friend WithEvents txtProductName As New TextBox With {.Width = 200}

    Public Sub New()
        MyBase.New("frmStockTracker", "Stock Tracker", False)
        AddFilter("Code", txtProductCode)
        AddFilter("Name", txtProductName)
    End Sub

    Protected Overrides Function ListData() As DataSet
        If txtProductCode.Text.Trim = "" AndAlso txtProductName.Text.Trim = "" Then Return Nothing
        Return Common.oWS.StockHistoryReport(0, 0, 0, "", txtProductCode.Text.Trim, txtProductName.Text.Trim, 0, cSession.LogedInSiteID, cSession.DealerCode, cSession.LogedInEmployeeID, Date.MinValue, Date.MaxValue, Date.MinValue, Date.MaxValue)
    End Function

End Class
