Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The signed-in site's bins and bulk containers (the main window's Bin Bulk button), edited in the grid.
''' </summary>
Public Class frmBinBulkSetup
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmBinBulkSetup", "Bin / Bulk Setup", True)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode)
    End Function

    Protected Overrides Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Return Common.oWS.BinBulkUpdate(dsChanges, cSession.DealerCode)
    End Function

End Class
