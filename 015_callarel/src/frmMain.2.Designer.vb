Partial Class frmMain
    Inherits frmBase

    Friend WithEvents btnHOReturn As Calritro.View.Common.CustomButton
    Friend WithEvents btnHOReturnReceive As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockInternalTransfer As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockDiscrepancy As Calritro.View.Common.CustomButton
    Friend WithEvents btnDiscrepancyOverview As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockTake As Calritro.View.Common.CustomButton
    Friend WithEvents btnImportDespatchDetails As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockInventory As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockForcast As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerReturnNew As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockMove As Calritro.View.Common.CustomButton
    Friend WithEvents btnExportDespatchDetails As Calritro.View.Common.CustomButton
    Friend WithEvents btnStockTakeRequest As Calritro.View.Common.CustomButton
    Friend WithEvents btnBlindStockTake As Calritro.View.Common.CustomButton
    Friend WithEvents btnTrackItems As Calritro.View.Common.CustomButton
    Friend WithEvents btnImportFulfilmenDespatchOrder As Calritro.View.Common.CustomButton
    Friend WithEvents btnBatchPOExport As Calritro.View.Common.CustomButton
    Friend WithEvents NG_CustomerService_Customer As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents NG_CustomerService_LeadNOthers As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents NG_CustomerService_Connection As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpCustomerService_0 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpCustomerService_1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDealer As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomer As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomerCorporate As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerConnectionManually As Calritro.View.Common.CustomButton
    Friend WithEvents btnConnectionReturn As Calritro.View.Common.CustomButton
    Friend WithEvents btnAddRemoveComponents As Calritro.View.Common.CustomButton
    Friend WithEvents btnConnectionView As Calritro.View.Common.CustomButton
    Friend WithEvents flpCustomerService_2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cbtnLead As Calritro.View.Common.CustomButton
    Friend WithEvents btnCusReciveCall As Calritro.View.Common.CustomButton
    Friend WithEvents btnMakeCall As Calritro.View.Common.CustomButton
    Friend WithEvents btnViewTasks As Calritro.View.Common.CustomButton
    Friend WithEvents btnSuspectedDuplicateView As Calritro.View.Common.CustomButton
    Friend WithEvents flpMarketing_0 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnMarketingCampaigns As Calritro.View.Common.CustomButton
    Friend WithEvents btnProcessCampaigns As Calritro.View.Common.CustomButton
    Friend WithEvents btnCampaignProspect As Calritro.View.Common.CustomButton
    Friend WithEvents btnPreSalePipeLine As Calritro.View.Common.CustomButton
    Friend WithEvents btnProspectFilter As Calritro.View.Common.CustomButton
End Class
