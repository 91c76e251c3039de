Partial Class frmMain
    Inherits callarel.frmBase

    Friend WithEvents cbtnGPByTariffCategoryReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnStaffCommissionSummeryReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnStaffCommissionEmployeeDetailReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnSelfbillSearch As Calritro.View.Common.CustomButton
    Friend WithEvents btnUsers As Calritro.View.Common.CustomButton
    Friend WithEvents btnEmployeeCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnUserGroup As Calritro.View.Common.CustomButton
    Friend WithEvents btnChangePassword As Calritro.View.Common.CustomButton
    Friend WithEvents btnProduct As Calritro.View.Common.CustomButton
    Friend WithEvents btnDepartment As Calritro.View.Common.CustomButton
    Friend WithEvents btnProductCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnTariff As Calritro.View.Common.CustomButton
    Friend WithEvents btnProductPrice As Calritro.View.Common.CustomButton
    Friend WithEvents btnProductMatrix As Calritro.View.Common.CustomButton
    Friend WithEvents btnProductDownload As Calritro.View.Common.CustomButton
    Friend WithEvents btnSupplier As Calritro.View.Common.CustomButton
    Friend WithEvents btnManufacturer As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerSource As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomerSource As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomerCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerCategory As Calritro.View.Common.CustomButton
    Friend WithEvents btnCampaign As Calritro.View.Common.CustomButton
    Friend WithEvents btnConnectionImportConfig As Calritro.View.Common.CustomButton
    Friend WithEvents btnImportProduct As Calritro.View.Common.CustomButton
    Friend WithEvents btnLeadSource As Calritro.View.Common.CustomButton
    Friend WithEvents btnCampaignCategory As Calritro.View.Common.CustomButton
    Friend WithEvents cbtnCamGrp As Calritro.View.Common.CustomButton
    Friend WithEvents btnCallResult As Calritro.View.Common.CustomButton
    Friend WithEvents btnProductStockLevels As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomerDeliveryStatus As Calritro.View.Common.CustomButton
    Friend WithEvents btnAddressImport As Calritro.View.Common.CustomButton
    Friend WithEvents btnExportRequests As Calritro.View.Common.CustomButton
    Friend WithEvents btnDataExport As Calritro.View.Common.CustomButton
    Friend WithEvents NG_Setup_UserManagement As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSetup_0 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents NG_Setup_CustomerNLead As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSetup_2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents NG_Setup_Product As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSetup_1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents NG_Setup_ImportNExport As Guifreaks.NavigationBar.NaviGroup
    Friend WithEvents flpSetup_3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpRecent_0 As System.Windows.Forms.FlowLayoutPanel
End Class
