Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Campaign groups (the main window's Campaign Group button), edited in the grid.
''' </summary>
Public Class frmCampaignGroup
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmCampaignGroup", "Campaign Groups", True)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.CampaignGroupList(0, cSession.DealerCode)
    End Function

    Protected Overrides Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Return Common.oWS.CampaignGroupSave(dsChanges, cSession.DealerCode)
    End Function

End Class
