Partial Class frmMain
    Inherits callarel.frmBase

    Friend WithEvents btnProspectMaintenancePlan As Calritro.View.Common.CustomButton
    Friend WithEvents btnCallPerformance As Calritro.View.Common.CustomButton
    Friend WithEvents flpAccounts_0 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCustomerAccount As Calritro.View.Common.CustomButton
    Friend WithEvents btnContra As Calritro.View.Common.CustomButton
    Friend WithEvents btnTxtInv As Calritro.View.Common.CustomButton
    Friend WithEvents btnSelfBill As Calritro.View.Common.CustomButton
    Friend WithEvents btnSelfBillSettle As Calritro.View.Common.CustomButton
    Friend WithEvents btnDealerPayment As Calritro.View.Common.CustomButton
    Friend WithEvents btnConnectionExport As Calritro.View.Common.CustomButton
    Friend WithEvents btnConnectionImport As Calritro.View.Common.CustomButton
    Friend WithEvents btnCommissionReconciliation As Calritro.View.Common.CustomButton
    Friend WithEvents btnAutomatedComReconciliation As Calritro.View.Common.CustomButton
    Friend WithEvents btnResolveDisputes As Calritro.View.Common.CustomButton
    Friend WithEvents btnDisputeReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnCommissionDescrepencyReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnCashBack As Calritro.View.Common.CustomButton
    Friend WithEvents btnCashBackClaimbySaleOrder As Calritro.View.Common.CustomButton
    Friend WithEvents btnBanking As Calritro.View.Common.CustomButton
    Friend WithEvents btnAccStatement As Calritro.View.Common.CustomButton
    Friend WithEvents btnSupplierCreditNote As Calritro.View.Common.CustomButton
    Friend WithEvents btnSalePipeline As Calritro.View.Common.CustomButton
    Friend WithEvents btnNetworkVolBonusCal As Calritro.View.Common.CustomButton
    Friend WithEvents btnVolumeBonusCalculate As Calritro.View.Common.CustomButton
    Friend WithEvents btnDebtorReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnPriceProtectionReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnCommissionClaim As Calritro.View.Common.CustomButton
    Friend WithEvents btnExtensiveConnecitonReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnEmployeePerformance As Calritro.View.Common.CustomButton
    Friend WithEvents btnCashBackExport As Calritro.View.Common.CustomButton
    Friend WithEvents btnInsuranceReview As Calritro.View.Common.CustomButton
    Friend WithEvents btnInvoiceReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnUpfrontSubsidyClaimReport As Calritro.View.Common.CustomButton
    Friend WithEvents btnReportWebAddress As Calritro.View.Common.CustomButton
    Friend WithEvents btnCustomerCashBack As Calritro.View.Common.CustomButton
    Friend WithEvents cbtnReceivedPaymentBatch As Calritro.View.Common.CustomButton
    Friend WithEvents btnSalesAndConnectionSummary As Calritro.View.Common.CustomButton
    Friend WithEvents btnProductCommissionSetup As Calritro.View.Common.CustomButton
    Friend WithEvents btTariffCommissionSetup As Calritro.View.Common.CustomButton
End Class
