Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Stock discrepancies (the main window's Stock Discrepancy button), edited in the grid; Save sends
''' the discrepancy rows as the header and the changed detail rows, if the list has them.
''' </summary>
Public Class frmStockDiscrepancy
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmStockDiscrepancy", "Stock Discrepancy", True)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.StockDiscrepancyList(0, cSession.DealerCode)
    End Function

    Protected Overrides Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Dim dsHeader As New DataSet
        Dim dsDetail As New DataSet
        For Each tbl As DataTable In dsChanges.Tables
            If tbl.TableName = mds.Tables(0).TableName Then dsHeader.Tables.Add(tbl.Copy()) Else dsDetail.Tables.Add(tbl.Copy())
        Next
        Return Common.oWS.StockDiscrepancySave(dsHeader, dsDetail, cSession.DealerCode)
    End Function

End Class
