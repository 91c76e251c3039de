Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Campaign categories (the main window's Campaign Category button), edited in the grid.
''' </summary>
Public Class frmCampaignCategory
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmCampaignCategory", "Campaign Categories", True)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.CampaignCategoryList(0, cSession.DealerCode)
    End Function

    Protected Overrides Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Return Common.oWS.CampaignCategorySave(dsChanges, cSession.DealerCode)
    End Function

End Class
