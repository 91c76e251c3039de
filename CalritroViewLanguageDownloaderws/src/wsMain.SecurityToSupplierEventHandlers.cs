namespace Calritro.View.Common.ws
{
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SecurityIsUserHavingFunctionPermissionCompletedEventHandler(object sender, SecurityIsUserHavingFunctionPermissionCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelectNetworkDealerForImportCompletedEventHandler(object sender, SelectNetworkDealerForImportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelectProductImportCompletedEventHandler(object sender, SelectProductImportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelectSoldTrackableItemCompletedEventHandler(object sender, SelectSoldTrackableItemCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelectedCountryCompletedEventHandler(object sender, SelectedCountryCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillAutoContraListCompletedEventHandler(object sender, SelfBillAutoContraListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillAutoSettleCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillCommissionStatmentDetails1CompletedEventHandler(object sender, SelfBillCommissionStatmentDetails1CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillCommissionStatmentDetailsAF1CompletedEventHandler(object sender, SelfBillCommissionStatmentDetailsAF1CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillCommissionStatmentDetailsCompletedEventHandler(object sender, SelfBillCommissionStatmentDetailsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillCommissionStatmentDetailsRePrint1CompletedEventHandler(object sender, SelfBillCommissionStatmentDetailsRePrint1CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillCommissionStatmentDetailsRePrintAF1CompletedEventHandler(object sender, SelfBillCommissionStatmentDetailsRePrintAF1CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillCommissionStatmentDetailsRePrintCompletedEventHandler(object sender, SelfBillCommissionStatmentDetailsRePrintCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillExportCompletedEventHandler(object sender, SelfBillExportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillTablesListCompletedEventHandler(object sender, SelfBillTablesListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillTypeListCompletedEventHandler(object sender, SelfBillTypeListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SelfBillingPeriodListCompletedEventHandler(object sender, SelfBillingPeriodListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SendMethodListCompletedEventHandler(object sender, SendMethodListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ServiceLevelListCompletedEventHandler(object sender, ServiceLevelListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ServiceProviderListCompletedEventHandler(object sender, ServiceProviderListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SetLeadAsCustomerCompletedEventHandler(object sender, SetLeadAsCustomerCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftEndSelectCompletedEventHandler(object sender, ShiftEndSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftEndSelect_AuCompletedEventHandler(object sender, ShiftEndSelect_AuCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftEndUpdateCompletedEventHandler(object sender, ShiftEndUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftLastSelectCompletedEventHandler(object sender, ShiftLastSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftLastestIDSelectCompletedEventHandler(object sender, ShiftLastestIDSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftOpenSelectCompletedEventHandler(object sender, ShiftOpenSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftOpenUpdateCompletedEventHandler(object sender, ShiftOpenUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftPettyCashListCompletedEventHandler(object sender, ShiftPettyCashListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftPettyCashSaveCompletedEventHandler(object sender, ShiftPettyCashSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftReportSelectCompletedEventHandler(object sender, ShiftReportSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShiftToBeBankedCompletedEventHandler(object sender, ShiftToBeBankedCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShowHistoryCompletedEventHandler(object sender, ShowHistoryCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void ShowHistoryForContraCompletedEventHandler(object sender, ShowHistoryForContraCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SimCardTrackableItemListCompletedEventHandler(object sender, SimCardTrackableItemListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SingleInvoiceSaleOrderSearchCompletedEventHandler(object sender, SingleInvoiceSaleOrderSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteAddressListwithDefualtCompletedEventHandler(object sender, SiteAddressListwithDefualtCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteCategoryListCompletedEventHandler(object sender, SiteCategoryListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteCategorySaveCompletedEventHandler(object sender, SiteCategorySaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteChannelList1CompletedEventHandler(object sender, SiteChannelList1CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteChannelListCompletedEventHandler(object sender, SiteChannelListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteChannelSaveCompletedEventHandler(object sender, SiteChannelSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteChannelTargetListCompletedEventHandler(object sender, SiteChannelTargetListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteChannelTargetListWithSiteNamesCompletedEventHandler(object sender, SiteChannelTargetListWithSiteNamesCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteChannelTargetSaveCompletedEventHandler(object sender, SiteChannelTargetSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteDataCompletedEventHandler(object sender, SiteDataCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteDefultListCompletedEventHandler(object sender, SiteDefultListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteDetailSaveCompletedEventHandler(object sender, SiteDetailSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteIntegrationListCompletedEventHandler(object sender, SiteIntegrationListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteLisenceListCompletedEventHandler(object sender, SiteLisenceListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteLisenceSaveCompletedEventHandler(object sender, SiteLisenceSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteListCompletedEventHandler(object sender, SiteListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteListNewCompletedEventHandler(object sender, SiteListNewCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteLocationList1CompletedEventHandler(object sender, SiteLocationList1CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteLocationListCompletedEventHandler(object sender, SiteLocationListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteLocationSaveCompletedEventHandler(object sender, SiteLocationSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteNumberSeriesUpdateCompletedEventHandler(object sender, SiteNumberSeriesUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteSaveCompletedEventHandler(object sender, SiteSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteSearchCompletedEventHandler(object sender, SiteSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteTargetListCompletedEventHandler(object sender, SiteTargetListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteTargetSaveCompletedEventHandler(object sender, SiteTargetSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteTypeCompletedEventHandler(object sender, SiteTypeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SiteVatRegistrationNumberCompletedEventHandler(object sender, SiteVatRegistrationNumberCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SourceListCompletedEventHandler(object sender, SourceListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SourceUpdateCompletedEventHandler(object sender, SourceUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StaffCommissionDetailListCompletedEventHandler(object sender, StaffCommissionDetailListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StaffCommissionDetailSaveCompletedEventHandler(object sender, StaffCommissionDetailSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StaffCommissionGPBreakDownReportCompletedEventHandler(object sender, StaffCommissionGPBreakDownReportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StageListCompletedEventHandler(object sender, StageListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StartJobScheduleCompletedEventHandler(object sender, StartJobScheduleCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StatusListCompletedEventHandler(object sender, StatusListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockActualCostDetailWithLocationCompletedEventHandler(object sender, StockActualCostDetailWithLocationCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockActualCostSummaryWithGrnCompletedEventHandler(object sender, StockActualCostSummaryWithGrnCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockActualCostTrackableLevelDetailCompletedEventHandler(object sender, StockActualCostTrackableLevelDetailCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockAgeNotificationsCompletedEventHandler(object sender, StockAgeNotificationsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockAvailabilityOptionsListCompletedEventHandler(object sender, StockAvailabilityOptionsListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockDetailForProductCompletedEventHandler(object sender, StockDetailForProductCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockDiscrepancyDetailListCompletedEventHandler(object sender, StockDiscrepancyDetailListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockDiscrepancyDetailListInfoCompletedEventHandler(object sender, StockDiscrepancyDetailListInfoCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockDiscrepancyListCompletedEventHandler(object sender, StockDiscrepancyListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockDiscrepancyListInfoCompletedEventHandler(object sender, StockDiscrepancyListInfoCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockDiscrepancySaveCompletedEventHandler(object sender, StockDiscrepancySaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockHistoryReportCompletedEventHandler(object sender, StockHistoryReportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockInventoryDetailSearchCompletedEventHandler(object sender, StockInventoryDetailSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockInventoryLocationSearchCompletedEventHandler(object sender, StockInventoryLocationSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockInventorySearchCompletedEventHandler(object sender, StockInventorySearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockMovementCompletedEventHandler(object sender, StockMovementCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNAdvancedSearchCompletedEventHandler(object sender, StockReturnGRNAdvancedSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNDetailProductSearchCompletedEventHandler(object sender, StockReturnGRNDetailProductSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNReasonListCompletedEventHandler(object sender, StockReturnGRNReasonListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNSearchCompletedEventHandler(object sender, StockReturnGRNSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNSelectCompletedEventHandler(object sender, StockReturnGRNSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNStatusListCompletedEventHandler(object sender, StockReturnGRNStatusListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnGRNUpdateCompletedEventHandler(object sender, StockReturnGRNUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockReturnOutstandingSearchCompletedEventHandler(object sender, StockReturnOutstandingSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockStatusDetails_AgeCompletedEventHandler(object sender, StockStatusDetails_AgeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockStatusDetails_AgeItemsCompletedEventHandler(object sender, StockStatusDetails_AgeItemsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockStatusDetails_ReorderingCompletedEventHandler(object sender, StockStatusDetails_ReorderingCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockStatusDetails_ValuationCompletedEventHandler(object sender, StockStatusDetails_ValuationCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockStatusDetails_ValuationForOldDaysCompletedEventHandler(object sender, StockStatusDetails_ValuationForOldDaysCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeFileImportDetailSaveCompletedEventHandler(object sender, StockTakeFileImportDetailSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeListForBindStockTakeCompletedEventHandler(object sender, StockTakeListForBindStockTakeCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeNotificationsCompletedEventHandler(object sender, StockTakeNotificationsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeRequestJobListCompletedEventHandler(object sender, StockTakeRequestJobListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeRequestListCompletedEventHandler(object sender, StockTakeRequestListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeRequestSaveCompletedEventHandler(object sender, StockTakeRequestSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTakeStatusListCompletedEventHandler(object sender, StockTakeStatusListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferDetailProductSearchCompletedEventHandler(object sender, StockTransferDetailProductSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferDetailProductSearchForTPointCompletedEventHandler(object sender, StockTransferDetailProductSearchForTPointCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferLocationUpdateCompletedEventHandler(object sender, StockTransferLocationUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferSearchCompletedEventHandler(object sender, StockTransferSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferSelectCompletedEventHandler(object sender, StockTransferSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferStatusTypeListCompletedEventHandler(object sender, StockTransferStatusTypeListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void StockTransferUpdateCompletedEventHandler(object sender, StockTransferUpdateCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierAddressListCompletedEventHandler(object sender, SupplierAddressListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCategoryListCompletedEventHandler(object sender, SupplierCategoryListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCategorySaveCompletedEventHandler(object sender, SupplierCategorySaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierConfigurationListCompletedEventHandler(object sender, SupplierConfigurationListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierContactListCompletedEventHandler(object sender, SupplierContactListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierContactWithAddressSaveCompletedEventHandler(object sender, SupplierContactWithAddressSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteNotificationsCompletedEventHandler(object sender, SupplierCreditNoteNotificationsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNotePendingListByteCompletedEventHandler(object sender, SupplierCreditNotePendingListByteCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNotePendingListCompletedEventHandler(object sender, SupplierCreditNotePendingListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNotePrintSelectCompletedEventHandler(object sender, SupplierCreditNotePrintSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteReferenceValidationCompletedEventHandler(object sender, SupplierCreditNoteReferenceValidationCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteSaveCompletedEventHandler(object sender, SupplierCreditNoteSaveCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteSaveImportCompletedEventHandler(object sender, SupplierCreditNoteSaveImportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteSearchCompletedEventHandler(object sender, SupplierCreditNoteSearchCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteSearchExportCompletedEventHandler(object sender, SupplierCreditNoteSearchExportCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteSearchWithTRNoCompletedEventHandler(object sender, SupplierCreditNoteSearchWithTRNoCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierCreditNoteSelectCompletedEventHandler(object sender, SupplierCreditNoteSelectCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierDespatchLookupListCompletedEventHandler(object sender, SupplierDespatchLookupListCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierDespatchSearchPendingCompletedEventHandler(object sender, SupplierDespatchSearchPendingCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierForGlobalIDCompletedEventHandler(object sender, SupplierForGlobalIDCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierForSynchronizingCompletedEventHandler(object sender, SupplierForSynchronizingCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")]
    public delegate void SupplierForSyncronisingIDCompletedEventHandler(object sender, SupplierForSyncronisingIDCompletedEventArgs e);
}
