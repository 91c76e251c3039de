Partial Class frmMain
    Inherits frmBase

    Friend WithEvents NG_Sales_CallCenter As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSales_2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCallCentre As Calritro.View.Common.CustomButton
    Friend WithEvents NG_Sales_Distribution As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSales_1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDistribution As Calritro.View.Common.CustomButton
    Friend WithEvents btnFulFilSales As Calritro.View.Common.CustomButton
    Friend WithEvents NG_Sales_Other As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSales_6 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnExternalCallCentre As Calritro.View.Common.CustomButton
    Friend WithEvents btnDeals As Calritro.View.Common.CustomButton
    Friend WithEvents btnSaleReprint As Calritro.View.Common.CustomButton
    Friend WithEvents btnPettyCash As Calritro.View.Common.CustomButton
    Friend WithEvents btnSaleSearch As Calritro.View.Common.CustomButton
    Friend WithEvents btnCancelOrders As Calritro.View.Common.CustomButton
    Friend WithEvents btnIISales As Calritro.View.Common.CustomButton
    Friend WithEvents btnInvoiceSearch As Calritro.View.Common.CustomButton
    Friend WithEvents btnShiftSearch As Calritro.View.Common.CustomButton
    Friend WithEvents NG_Sales_Internet As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSales_5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnInternet As Calritro.View.Common.CustomButton
    Friend WithEvents btnSaleFulfillment As Calritro.View.Common.CustomButton
    Friend WithEvents btnSaleFulfillmentRetail As Calritro.View.Common.CustomButton
    Friend WithEvents btnContactCategory As Calritro.View.Common.CustomButton
    Friend WithEvents NotifyAlerts As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnTrackableFormats As Calritro.View.Common.CustomButton
    Friend WithEvents btnImportExportTemplates As Calritro.View.Common.CustomButton
    Friend WithEvents btnQuicklinkSetup As Calritro.View.Common.CustomButton
    Friend WithEvents btnProfile As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomerKitFundAdjustment As Calritro.View.Common.CustomButton
    Friend WithEvents NG_Setup_PriceBook As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSetup_6 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnPriceBookCategorySetup As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerPriceBookCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnPriceBookSetup As Calritro.View.Common.CustomButton
    Friend WithEvents NaviBandRepair As Guifreaks.NavigationBar.NaviBand
    Friend WithEvents flpDefectManagment As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cbtnRepairOrder As Calritro.View.Common.CustomButton
    Friend WithEvents btnExportFileConfiguration As Calritro.View.Common.CustomButton
    Friend WithEvents btnApplicationPriceBookCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerSellingPriceBookCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnSellingPriceBookSetup As Calritro.View.Common.CustomButton
End Class
