Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Stock takes (the main window's Stock Take button), edited in the grid.
''' </summary>
Public Class frmStockTake
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmStockTake", "Stock Take", True)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.ListStockTakes(0, cSession.DealerCode)
    End Function

    Protected Overrides Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Return Common.oWS.SaveStockTake(dsChanges, cSession.DealerCode)
    End Function

End Class
