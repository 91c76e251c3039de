/*
 * Declares callback slots and completion events for wsMain, a client built on
 * SoapHttpClientProtocol from the .NET Framework System.Web.Services assembly. Each listed
 * operation name gets a private SendOrPostCallback field. That delegate type has the signature
 * void(object state), and each field starts out null and belongs to one wsMain instance, so
 * separate client objects never share callbacks. The public events are field-like: outside code
 * can only add or remove handlers, only wsMain itself can raise them, and each stays null until it
 * has a subscriber. As one part of a partial class, this code shares these members with every
 * other wsMain part, and any part that names a base class must name this same
 * SoapHttpClientProtocol.
 */
namespace Calritro.View.Common.ws {
    
    // The SendOrPostCallback fields and events that wsMain's Async methods and On...OperationCompleted
    // methods use and the generated pieces lack.
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Like the rest of the list, this field has no initialiser and is not readonly. It
        /// therefore holds null until some member of wsMain assigns it, and it can be reassigned at
        /// any time afterwards. Invoking it while it is still null throws NullReferenceException,
        /// so code must store a delegate first or test for null before handing it on or calling it.
        /// </summary>
        private System.Threading.SendOrPostCallback AcceleratorTypeListOperationCompleted;
        
        /// <summary>
        /// The trailing 1 makes this a separate field from AccessPermitedOperationCompleted further
        /// down. The two never share a delegate, so a callback stored under one name is not seen
        /// through the other.
        /// </summary>
        private System.Threading.SendOrPostCallback AccessPermited1OperationCompleted;
        
        private System.Threading.SendOrPostCallback AccessPermitedForSaleReturnOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccessPermitedFunctionsOperationCompleted;
        
        /// <summary>
        /// SendOrPostCallback returns void and takes a single object. Whatever the target method
        /// needs, such as a result, an error or a caller's token, must arrive inside that state
        /// argument and be cast back to its real type by the target.
        /// </summary>
        private System.Threading.SendOrPostCallback AccessPermitedOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountBalanceOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountCodeSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountCodeUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountIntegrationGRNUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountIntegrationInvalidTransactionsOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountManagementListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AccountTypeSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActiveServiceProviderListOperationCompleted;
        
        /// <summary>
        /// The underscore is simply part of the identifier. Any reference in another part of wsMain
        /// must spell ActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted exactly,
        /// including the lowercase letters, because C# compares identifiers case-sensitively.
        /// </summary>
        private System.Threading.SendOrPostCallback ActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActiveSiteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActiveSupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActivityTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdditionalCommissionProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AddressByObjectTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AddressListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AddressSaveOperationCompleted;
        
        /// <summary>
        /// This field is separate from OnAddressSaveWithOutOperationCompleted, which is listed
        /// under O. Assigning one leaves the other untouched, so the two names cannot be used
        /// interchangeably.
        /// </summary>
        private System.Threading.SendOrPostCallback AddressSaveWithOutOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdjustmentCategorySelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdjustmentCategoryUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback AgedDebtorGridSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback AgedDebtorReportPrintOperationCompleted;
        
        private System.Threading.SendOrPostCallback AgedDebtorReportSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback AllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback AttributeCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AttributeCategorySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback AttributeListForProductOperationCompleted;
        
        private System.Threading.SendOrPostCallback AttributeListForProductTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback AttributeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AttributeSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback AudioContentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AutoDespatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback BandListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BankListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BaseQueryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BestDealReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback BlindStockTakeExportListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BlindStockTakeSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback BonusBandListNewOperationCompleted;
        
        private System.Threading.SendOrPostCallback BonusBandListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BuiltQueryConfigurationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BuiltQueryListByCampaignIdOperationCompleted;
        
        private System.Threading.SendOrPostCallback BuiltQueryListByIdOperationCompleted;
        
        private System.Threading.SendOrPostCallback BuiltQueryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BusinessTypeListOperationCompleted;
        
        /// <summary>
        /// Writing a reference-type field such as this one is atomic in .NET. A thread that reads
        /// it while another assigns it sees either the old value or the whole new delegate, never a
        /// partly written one, although nothing here orders such reads and writes.
        /// </summary>
        private System.Threading.SendOrPostCallback CalculateGPDailyTotalOperationCompleted;
        
        private System.Threading.SendOrPostCallback CalculateSaleOrderStaffCommissionOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallConnectionCommissionCalculationOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallListAllocationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallListAllocationOptionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallResultListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignAttachmentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignCategorySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignChannelListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignLookUpListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignProspectListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignProspectListSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignProspectStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CampaignStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CancelLayawayOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackClaimBySaleOrderInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackClaimBySaleOrderSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackClaimBySaleOrderVoucherSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackClaimInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackClaimSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackExportLoadLookupsOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackOnStopOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackStopHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackVoucherRptOperationCompleted;
        
        private System.Threading.SendOrPostCallback CashBackVoucherSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ChangeSaleAdminOperationCompleted;
        
        private System.Threading.SendOrPostCallback ChangeSaleEmployeeInInvoiceOperationCompleted;
        
        private System.Threading.SendOrPostCallback ChangeSaleEmployeeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ChannelCountryCardTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckCustomerTransactionsOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckInventoryContainerOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckQueryNameExistencyOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckSiteNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckTemplateNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback ClawbackReasonListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ClawbackReasonSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ClockInMethodListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionCalculationForProductCommissionOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionPaymentHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionRecentStatementSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementWithNetworkListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommunicationHistoryForLeadScreenListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommunicationTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CompanyDepartmentFunctionsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CompanyDepartmentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CompanyListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CompanySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CompleteBlindStockTakeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConcurrencyCheckGetLastUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConcurrencyCheckUpdateLastUpdateOperationCompleted;
        
        /// <summary>
        /// These ConnectioDefinition names sort ahead of every ConnectionAnalysis-style name
        /// because, in ordinal comparison, uppercase D comes before lowercase n. References
        /// elsewhere must use the names exactly as they are spelled here.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectioDefinitionAttributeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectioDefinitionCommisionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectioDefinitionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectioDefinitionListWithLookUpDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionAnalysisReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionComponentCommissionListForComponentOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionComponentCommissionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionComponentDetailsForExportingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionComponentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionConfigurationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDateChangeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionCommissionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionComponentCommissionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionComponentCommissionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionComponentDeleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionComponentListWithLookupOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionComponetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionComponetProductClassListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionDeleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDefinitionSynchronisingSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDetailsForDirectExportingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDetailsForExportingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionDisconnectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionExportLoadLookupsOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionImportErrorListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionImportHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionImportListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionImportMandatoryFieldListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionImportSettingListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionImportSettingsSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsBestAccountManagementOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsBestEmployeesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsBestSitesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsForAccountManagementListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsForCompanyListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsForEmployeeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionKeyIndicatorsForSiteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionListByConnectionIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionListForCustomerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionPerformanceReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionProofApplicationPrintSelectByDespatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionProofApplicationPrintSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionRenewalReportOperationCompleted;
        
        /// <summary>
        /// This field and the public ConnectionSearchForConnectAfterDispatchCompleted event are
        /// different members with different names. Storing a delegate here neither subscribes to
        /// that event nor raises it.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionSearchForConnectAfterDispatchCompleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionSearchForConnectWhenDispatchingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionUpdateExportedFlagOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionViewHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionViewListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectionViewSearchOperationCompleted;
        
        /// <summary>
        /// Ordinal ordering puts lowercase d after uppercase V, which is why
        /// ConnectiondefinitionComponent names follow the ConnectionView group. The order only
        /// helps a reader find a name, since no field here has an initialiser whose order could
        /// matter.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectiondefinitionComponentAndLinkTablesSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ConnectiondefinitionComponentSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactCommunicationDataUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactCommunicationDataUpdatesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactCommunicationForOwnerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactCommunicationSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactSelectAllOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactSelectAllWithoutPrimaryContactOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContactWithMarketingFalgsUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ContractRenewalProgressReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback CountQueryResultOperationCompleted;
        
        private System.Threading.SendOrPostCallback CountryProductTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CourierLinkOperationCompleted;
        
        private System.Threading.SendOrPostCallback CouriorTrackingNumbrsExportSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback CreateInvoicesForSaleOrderOperationCompleted;
        
        private System.Threading.SendOrPostCallback CreditCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CreditCheckListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CreditCheckStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencyListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencyLookUpListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencyRateHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencyRateSaveOperationCompleted;
        
        /// <summary>
        /// CurrencyRatelist1, CurrencyRatelist2 and CurrencyRatelist are three independent fields,
        /// and each holds its own delegate. The lowercase l is part of every one of these names, so
        /// references must match it exactly.
        /// </summary>
        private System.Threading.SendOrPostCallback CurrencyRatelist1OperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencyRatelist2OperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencyRatelistOperationCompleted;
        
        private System.Threading.SendOrPostCallback CurrencySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAccountDetailSelectForFoerignCustomersOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAccountDetailSelectOperationCompleted;
        
        /// <summary>
        /// The Byte variant is a field of its own, apart from
        /// CustomerAllDataLoadOperationCompleted. A delegate stored under one is not reachable
        /// through the other.
        /// </summary>
        private System.Threading.SendOrPostCallback CustomerAllDataLoadByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAllDataLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAllLookupDataDataLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerBankAccountSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerCategorySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerConnectionSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerDeliveryStatusUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerExternalConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerExternalConnectionsReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerHistorySaveOperationCompleted;
        
        /// <summary>
        /// CustomerList1 and CustomerListAll1 each have their own slot, independent of the
        /// unsuffixed CustomerList and CustomerListAll fields. Whatever one of them holds stays out
        /// of the others.
        /// </summary>
        private System.Threading.SendOrPostCallback CustomerList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListAll1OperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListAllDeliveryMethodWithLabelPrinterListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListAllOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListAllWithoutAddressesOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListForEmailingOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListForSale1OperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListForSaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListForSaleWithAddressListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListHeaderOnlyOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerListWithAccountSummaryOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerOpportunitySelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerOutstandingAmountDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSavewithTransectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchForDisplayOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchSaleAdvancedOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchSaleForID1OperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchSaleForIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerTypeList1OperationCompleted;
        
        /// <summary>
        /// Cv2Avs names sort after CustomerTypeList1 because ordinal comparison places lowercase v
        /// after lowercase u. A digit may appear anywhere in a C# identifier except the first
        /// character, so Cv2 is a valid name as it stands.
        /// </summary>
        private System.Threading.SendOrPostCallback Cv2AvsCheckResultListOperationCompleted;
        
        private System.Threading.SendOrPostCallback Cv2AvsCheckResultSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DashBoardListOperationCompleted;
        
        /// <summary>
        /// DataForLoadSaleByteList, DataForLoadSaleCommonByteList, DataForLoadSaleCommon,
        /// DataForLoadSale and DataForLoadSaleWizard are five separate slots. Assigning one leaves
        /// the other four null unless they are set on their own.
        /// </summary>
        private System.Threading.SendOrPostCallback DataForLoadSaleByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DataForLoadSaleCommonByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DataForLoadSaleCommonOperationCompleted;
        
        private System.Threading.SendOrPostCallback DataForLoadSaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback DataForLoadSaleWizardOperationCompleted;
        
        private System.Threading.SendOrPostCallback DataTypeOperatorListByFieldIdOperationCompleted;
        
        private System.Threading.SendOrPostCallback DbVersionOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerAllDataLoadByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerAllDataLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerConnectionFileInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerReturnReceiveLookupOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerSearchWithVatNumberForDisplayOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerSearchWithVatNumberForDistributionOperationCompleted;
        
        private System.Threading.SendOrPostCallback DefaultAddressListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeleteTemplateFieldsOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeleteTemplateOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliverAddressLengthListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliveryAddressLengthSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliveryMethodWithLabelPrinterListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliveryMethodsListForSaleFullfimentOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliveryMethodsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliveryMethodsSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DeliveryProductDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback DepartmentFunctionsDeleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback DepartmentFunctionsSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DepartmentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchLoadDataNewOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchLoadDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchLoadLookupsOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchPendingReservedPOListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchPendingReservedPOListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DirectAccessDealerConnectionsOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolveSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolveWithTrackableItem1OperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolveWithTrackableItemOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolvedDetailListInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolvedDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolvedListInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback DiscrepancyResolvedListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DispatchedItemDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback DistributionInvoiceSaveDataSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback DistributionInvoiceSaveOperationCompleted;
        
        /// <summary>
        /// EPaymentIntegrationLogSave sorts ahead of Ebusiness names because uppercase P comes
        /// before lowercase b in ordinal order. This field is also distinct from
        /// OnEPaymentIntegrationLogSaveOperationCompleted under O.
        /// </summary>
        private System.Threading.SendOrPostCallback EPaymentIntegrationLogSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback EbusinessProcessScheduleTimeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EbusinessProcessStoreActiveListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ElementTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeImageListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeLoginWithLockingOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeLogoutUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeTargetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeTargetListWithNamesOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeTargetSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeementStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmploymentStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmploymentTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExchangeCurrencyRateSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExecuteLookUpQueryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExecuteLookUpQueryStringOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExistingBankDetailsForOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExistingCustomerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExpectedCommissionReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataAuditDetailSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataCommandListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataCommandSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataLookupsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataParamListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataParamSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExportDataParamTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ExternalSupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileFormatListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfillmentDespatchpendingUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfillmentOrderProductReceivedReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfillmentSupplierOrderStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentDespatchImportEmptyListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentSaleRuleActiveListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentSaleRuleDatailInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentSaleRuleDatailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentSaleRuleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentSaleRuleUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback GPCalculateOperationCompleted;
        
        private System.Threading.SendOrPostCallback GPKeyIndicatorsForCompanyListOperationCompleted;
        
        /// <summary>
        /// GPbyTariffCategoryReport follows GPCalculate and GPKeyIndicatorsForCompanyList because
        /// lowercase b sorts after uppercase letters. The GRN group comes next because R sorts
        /// after P.
        /// </summary>
        private System.Threading.SendOrPostCallback GPbyTariffCategoryReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNDetailProductSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNDetailSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNProductClassTrackingDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNReceivableProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNReceivedProductOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNReportReceivedProductOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNSaveByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNSearchByGRNRefOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNSearchByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNSearchOperationCompleted;
        
        /// <summary>
        /// GenerateDiscrepancies comes after the whole GRN group because ordinal order puts
        /// lowercase e after uppercase R. Placement has no effect on behaviour, but keeping to this
        /// order makes a new name easy to find later.
        /// </summary>
        private System.Threading.SendOrPostCallback GenerateDiscrepanciesOperationCompleted;
        
        /// <summary>
        /// Get3IDs is a legal identifier because its digit is not the first character. Renaming it
        /// would require every reference in any part of wsMain to change too, and the compiler
        /// reports each one left unchanged.
        /// </summary>
        private System.Threading.SendOrPostCallback Get3IDsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetConnectionStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetContraDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCustomerLatestContractEndDateOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCustomersforAccManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCv2AvsCheckLookUpOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetDeviceorTariffIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetExportedDataCompressedOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetExportedDataOperationCompleted;
        
        /// <summary>
        /// GetMenu1, GetMenuDataSet and GetMenu each hold their own callback. Code that works with
        /// one of these names has no access to a delegate stored under the others.
        /// </summary>
        private System.Threading.SendOrPostCallback GetMenu1OperationCompleted;
        
        private System.Threading.SendOrPostCallback GetMenuDataSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetMenuOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetNextProspectToCallOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetNextReferenceOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetNotRemovableQtyForDeallocateOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetPropositionIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetProspectQueryCountOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetProspectQueryResultOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSaleOrderDeliveryAddressOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSamePhoneNumberInActiveConnectionsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetScanedItemForBlindStockTakeOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSupplierProductCodeOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSupplierSiteCodeOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetSystemSettingsOnLoginOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetTariffDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetTemplateDocumentOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetTemplateFieldsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetUnderWarrantyReturnlistOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetUnknownMainSharerUpgradeMigrateTarifsForNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback GlobalPurchaseOrderDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GlobalPurchaseOrderScanItemDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GlobalPurchaseOrderpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback GoodsInTransitReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCashBackListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCashBackSaveAddonOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCashBackSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCommissionDeleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCommissionSaveAddonOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCommissionSaveForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffCommissionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffPriceCheckEffectiveDateServerOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffPriceCountryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffPriceSaveAddonOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffPriceSaveEffectiveFromNowOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandSetTariffPriceSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffCommissionForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffCommissionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffPriceForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffStaffCommissionDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffStaffCommissionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffStaffCommissionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffSupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HansetTariffMetrixByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback HansetTariffMetrixForAddonByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback HansetTariffMetrixOperationCompleted;
        
        private System.Threading.SendOrPostCallback HistoryListForDisplayOperationCompleted;
        
        private System.Threading.SendOrPostCallback HistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HistoryOfMovementOperationCompleted;
        
        private System.Threading.SendOrPostCallback IdentityCheckResultInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback IdentityCheckResultListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportAndSaveANSFileOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportAndSaveCustmorAddressOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportFieldAuditSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportFieldConfigurationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportFieldListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportFieldMappingGetOperationCompleted;
        
        private System.Threading.SendOrPostCallback ImportFieldMappingSaveOperationCompleted;
        
        /// <summary>
        /// This field and the public InitDataByteListCompleted event are distinct members with
        /// different names. Assigning a delegate here raises no event, and subscribing to the event
        /// leaves this field as it was.
        /// </summary>
        private System.Threading.SendOrPostCallback InitDataByteListOptimizedOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsuranceApplicationPrintSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsuranceGenerateAlternateIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsuranceListForConnectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsuranceListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsuranceSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback InternalTransferProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryContainerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoiceDateUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoicePaymentsOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoicePendingListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoicePrintPendingListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoicePrintingOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoiceReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoiceSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoiceSaveWithOutAllocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback IsUserNameExistOperationCompleted;
        
        private System.Threading.SendOrPostCallback ItemReceivingMapFieldsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ItemStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LastRepositorySynchronisedDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback LastSynchronisedDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback LatestDealListForSupplierOperationCompleted;
        
        private System.Threading.SendOrPostCallback LatestDealListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LatestStockTakeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LatestSupplierProductCostListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadAddressListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadAllDataLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadContactCommunicationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadDataListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadDeleteAsMarkOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadDetailLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadOpportunitySelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadSourceListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LeadSourceSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback LicenseModuleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LicenseModuleSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListActiveProductSupplierOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListAdjustmentCategoryForMatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListAdjustmentCategoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListAudioOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCommissionDisputeReportUnrecognizedOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCommissionDisputeSummaryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListConnectionDefinitionComponentForComponentIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListConnectionDefinitionForGlobalIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListConnectionDefinitionForServiceProviderOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListConnectionDefinitionForSychronisingIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListConnectionDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCustomerAudioOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCustomerBankAccountOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCustomerSharedAccountManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCutomerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListDealerEmailOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListEmployeeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListEmployeeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListInvoiceStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListPremisesTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListPriceHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProductCategoryCommissionRuleOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProductCategoryPriceRuleOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProductCommissionCountryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProductForSaleFulfilmentOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProductPriceProtectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProductwithProductSupplierOperationCompleted;
        
        /// <summary>
        /// ListProofFieldValueForProof and ListProofFieldValue, listed next, are separate fields.
        /// Each is also separate from the public event whose name shares its stem, and storing a
        /// delegate in either field does nothing to the corresponding event.
        /// </summary>
        private System.Threading.SendOrPostCallback ListProofFieldValueForProofOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListProofFieldValueOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListPurchaseOrderReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListSaleAudioOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListStockTakesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListStockTakingReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListSuppliersWithSuppliedProductOperationCompleted;
        
        private System.Threading.SendOrPostCallback LoadLookupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback LocationDeleteValidateOperationCompleted;
        
        private System.Threading.SendOrPostCallback LockSaleOrderForDespatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback LoginLookupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ManagerListForEffectedStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback ManagerListManagerLookUpListLoadLookupListSiteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ManagerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ManagerLookUpListOperationCompleted;
        
        /// <summary>
        /// The _Secure suffix makes this a field of its own. No MessageComposeSelect field without
        /// the suffix appears in this list, so references must use the full name.
        /// </summary>
        private System.Threading.SendOrPostCallback MessageComposeSelect_SecureOperationCompleted;
        
        private System.Threading.SendOrPostCallback MessageComposeUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback MessageReadSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback MessageSearchSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback MessageSearchUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback MobilePhoneCountLevelListOperationCompleted;
        
        private System.Threading.SendOrPostCallback MovementDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback NettConnectionReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback NetworkIntegrationLogSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback NetworkVolumeBonusCalculateNetworkDetailsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback NextMovementOperationCompleted;
        
        /// <summary>
        /// Despite the On prefix, this is a field, not a method. C# forbids a field and a method
        /// with the same name in one class, so no part of wsMain can also declare a method called
        /// OnAddressSaveWithOutOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback OnAddressSaveWithOutOperationCompleted;
        
        /// <summary>
        /// The same rule applies here: because this field exists, no part of wsMain may declare a
        /// method named OnConnectionDefinitionComponentDeleteOperationCompleted. The field is also
        /// independent of ConnectionDefinitionComponentDeleteOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback OnConnectionDefinitionComponentDeleteOperationCompleted;
        
        /// <summary>
        /// This field blocks any method of the same name in wsMain. It holds a delegate separate
        /// from EPaymentIntegrationLogSaveOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback OnEPaymentIntegrationLogSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback OrangeConnectionFileInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback OwnerAddressByObjectTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentAllocationForContraOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentAllocationForDealerBatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentAllocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentListForSaleFulfilmentOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentMethodListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentTermNewListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentUpdateWithOutAllocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingCallsNotificationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingStockTakeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PenetrationReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrePayTariffsOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionErrorsDeleteOperationCompleted;
        
        /// <summary>
        /// PrepayConnectionFileInsert1 and PrepayConnectionFileInsert are independent slots. A
        /// callback stored in one is never used when the other name is referenced.
        /// </summary>
        private System.Threading.SendOrPostCallback PrepayConnectionFileInsert1OperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionFileInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionFileListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionFileUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionHistoryDeleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionImportServiceOperationCompleted;
        
        private System.Threading.SendOrPostCallback PrepayConnectionUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProcessFulfillmentDespatchOrdersOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProcessFulfillmentDespatchOrdersUBLOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProcessWebSalesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductAttributeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductBarCodeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductBarCodeSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductByTrackableListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductByTypeByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductByTypeListForNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductByTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCashBackForSyncronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCashBackListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCashBackSaveBySyncronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCashBackSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCashBackSetUpListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCashBackPaymentTermDetailsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCashBackPaymentTermListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCashBackPaymentTermSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionElementListForIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionElementListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionListByProductOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionListForCategoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryCommissionSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryListByProductTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryListForSupplierOperationCompleted;
        
        /// <summary>
        /// Ordinal order places _NetworkCheckForTariff ahead of _Network, because after the shared
        /// text C sorts before O in OperationCompleted. Both fields are independent of
        /// ProductCategoryListForSupplierOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductCategoryListForSupplier_NetworkCheckForTariffOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryListForSupplier_NetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryListforTransferOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategorySaveAndReturnOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategorySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategorySearchOperationCompleted;
        
        /// <summary>
        /// ProductCategoryTangibleList1, ProductCategoryTangibleListByte and
        /// ProductCategoryTangibleList are three separate fields. Each must be assigned on its own
        /// before it holds anything other than null.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductCategoryTangibleList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryTangibleListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCategoryTangibleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductClassTaxRateListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductClassTrackingListForClassOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionBySupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionCountryDeleteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionCountryListForIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionCountryListForIDandEffectiveDateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionCountryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionCountrySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCommissionCountryforSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCountryAverageCostListForMultipleProductsOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCountryAverageCostListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCountryAverageCostSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductDownLoadScheduleDeleteOperationCompleted;
        
        /// <summary>
        /// ProductDownLoadScheduleList1 and ProductDownLoadScheduleList are separate slots. The
        /// capital L in DownLoad is part of both names and must be matched exactly.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductDownLoadScheduleList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductDownLoadScheduleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductDownLoadScheduleSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductDownLoadScheduleSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListAddOnOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListForAddOnOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListForGlobalIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListForGlobalListIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListForSyncronisingIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductListwithLookupDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCheckEffectiveDateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCheckEffectiveDateServerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCommissionCashBackListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCountryForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCountryListForSetupOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCountryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCountrySaveBySyncronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCountrySaveEffectiveFromNowOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceCountrySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceProtectionListForIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceProtectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceProtectionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceProtectionSetupSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceSetUpListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductPriceWithCommissionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSaveFromAddOnOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSearchByTrackableNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSearchFullTextOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSiteContainerListForGRNOperationCompleted;
        
        /// <summary>
        /// Removing or renaming any field in this list is checked at compile time. Every reference
        /// to the old name in any part of wsMain then fails to build, rather than failing later at
        /// runtime.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSiteContainerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSiteLevelStockSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSiteLevelStockUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductStaffCommissionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCodeUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCostForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCostListForIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCostListForSetUpOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCostListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCostSaveBySyncronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierCostSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierListAltOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierListForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSupplierSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSynchronisingSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductsSaveByCategoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofCategoryListAndProofFieldValuesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofConnectionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofCustomerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofEntrySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProspecTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProspectDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderDetailProductSearchByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderDetailsForManualAllocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback QueryFilterFieldListOperationCompleted;
        
        private System.Threading.SendOrPostCallback QueryResultFieldListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReceiveMakeBatchPaymentsValidateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationAwaitingPaymentOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationCommisionClaimReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationCommissionPaymentComponentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationCommissionPaymentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationDescrepencyReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationDisputeReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationEnquiryWithNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationMarkEnqWithNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationPaymentSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationStatusDisputeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback RegionSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReplenishingFormulaListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReplenishingFormulaSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReportFormatListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ResidentialStatusListOperationCompleted;
        
        /// <summary>
        /// A new slot can be declared anywhere in the class body with the same private
        /// SendOrPostCallback form. Placing it by ordinal name keeps this list searchable, and
        /// RetailCustomerSaveOnce sits before RetailCustomerSave because uppercase O sorts before
        /// uppercase O-free OperationCompleted only by comparing the following characters.
        /// </summary>
        private System.Threading.SendOrPostCallback RetailCustomerSaveOnceOperationCompleted;
        
        private System.Threading.SendOrPostCallback RetailCustomerSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback RetailSaleReturnSearchByInvoiceIdOperationCompleted;
        
        private System.Threading.SendOrPostCallback RetailSaleReturnSearchByInvoiceRefOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReturnReasonListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReturnReasonSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReverseAllocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReverseReservedPOOperationCompleted;
        
        private System.Threading.SendOrPostCallback RptStockTransferListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleAnalysisReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleBasePickListPrintAllowOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleDespatchGetAvailableQtyOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleDespatchLookupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleDespatchLookupLoadDataNewLoadLookupsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleExchangeTrackableItemListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleInitialDataByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleInitialDataListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderCancelListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderChangeFulfillMentSiteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDataByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDataListForDespatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDataListForRetailReturnOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDesPatchAndInvoiceUpdatetOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDetailPriceUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderItemListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderItemViaExSaleOrderDtlIDListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderLayawayListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderListByDealerOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderPaymentOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderStatusUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderURUCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderValidateForDuplicateDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback SalePipeLineDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SalePipeLineSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleProductDataByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnCachBackPaidCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnListExistingSaleOrderBySaleOrderDetailIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnListExistingSaleOrderOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnLoadEmptySaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnLoadWithAllLookUpsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnLoadWithLookUpsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnProductCodeSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnQuantityReturnedCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnSaleReturnNonTrackableCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnSearchByBarCodeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnSearchByInvoiceRefForRetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnSearchByInvoiceRefOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnSearchByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnsSearchByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleReturnsSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleSourceListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleSourceSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveAudioSaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveBlindStockTakeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveBuiltQueryConfigurationOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveBuiltQueryOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveCommunicationHistoryForMarketingCampaignOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveCommunicationHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveConnectionConfigurationDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveConnectionConfigurationOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveConnectionOnlyOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveCustomerAudioOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveEBusinessProcessOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveExternalSupplierOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveFulfilmentDespatchImportOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveGRNInvoicePaymentUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveItemReceivingConfigurationDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveItemReceivingConfigurationOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveMailMergeDocumentOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveMailMergeFeildsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveProductCommissionCountryForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveProductCommissionCountryOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveProductPriceProtectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveProductSupplierOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveSaleAndCustomerAudioOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveSaleAudioOnlyOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveSelfBillByte1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveSelfBillByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveSelfBillOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveStockTakeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveTrackableItemsForDiscrepancyOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchInvoiceOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchInvoiceWithOrderRefOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchInvoicewithSaleNoteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchLeadForDisplayingOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchMailMergeDocumentsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchMailMergeDocumentsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchPendingInvoiceOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchPrintPendingInvoiceOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchUserGroupsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityFunctionCategoryListOperationCompleted;
        
        /// <summary>
        /// Each _Secure field is independent of its plain counterpart, such as
        /// SecurityFunctionCategoryListOperationCompleted. A delegate stored in the plain field is
        /// not visible through the _Secure one, and the reverse also holds.
        /// </summary>
        private System.Threading.SendOrPostCallback SecurityFunctionCategoryList_SecureOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityFunctionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupList_SecureOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupRightsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupRightsList_SecureOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupRightsSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupRightsSave_SecureOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityGroupSave_SecureOperationCompleted;
        
        private System.Threading.SendOrPostCallback SecurityIsUserHavingFunctionPermissionOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelectNetworkDealerForImportOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillAutoContraListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillAutoSettleOperationCompleted;
        
        /// <summary>
        /// The 1 and AF1 suffixes give SelfBillCommissionStatmentDetails, and its RePrint forms,
        /// three distinct slots each. Each of the six fields holds its own delegate.
        /// </summary>
        private System.Threading.SendOrPostCallback SelfBillCommissionStatmentDetails1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillCommissionStatmentDetailsAF1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillCommissionStatmentDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillCommissionStatmentDetailsRePrint1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillCommissionStatmentDetailsRePrintAF1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillCommissionStatmentDetailsRePrintOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillExportOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SendMethodListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ServiceLevelListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ServiceProviderListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftEndSelectOperationCompleted;
        
        /// <summary>
        /// The _Au suffix makes ShiftEndSelect_Au a separate field from ShiftEndSelect. The
        /// underscore sorts after uppercase letters, which is why this name follows the unsuffixed
        /// one.
        /// </summary>
        private System.Threading.SendOrPostCallback ShiftEndSelect_AuOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftEndUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftLastSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftLastestIDSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftOpenUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftPettyCashListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftPettyCashSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShiftReportSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteAddressListwithDefualtOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteCategorySaveOperationCompleted;
        
        /// <summary>
        /// SiteChannelList1 and SiteChannelList are separate, and SiteLocationList1 and
        /// SiteLocationList below follow the same pattern. In each pair, the suffixed field sorts
        /// first because the digit 1 comes before uppercase O.
        /// </summary>
        private System.Threading.SendOrPostCallback SiteChannelList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteChannelListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteChannelSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteChannelTargetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteChannelTargetListWithSiteNamesOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteChannelTargetSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteDefultListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteDetailSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteIntegrationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteListNewOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteLocationList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteLocationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteLocationSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteNumberSeriesUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteTargetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteTargetSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SiteVatRegistrationNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback StaffCommissionDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StaffCommissionDetailSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback StaffCommissionGPBreakDownReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback StatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockActualCostDetailWithLocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockActualCostSummaryWithGrnOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockDetailForProductOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockDiscrepancyDetailListInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockDiscrepancyDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockDiscrepancyListInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockDiscrepancyListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockDiscrepancySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockHistoryReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockInventoryLocationSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockMovementOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockReturnGRNAdvancedSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockReturnGRNDetailProductSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockReturnGRNSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockReturnGRNSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockReturnGRNUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockReturnOutstandingSearchOperationCompleted;
        
        /// <summary>
        /// StockStatusDetails_Age and StockStatusDetails_ValuationForOldDays share a stem but are
        /// two distinct fields. Assigning one leaves the other null.
        /// </summary>
        private System.Threading.SendOrPostCallback StockStatusDetails_AgeOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockStatusDetails_ValuationForOldDaysOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeFileImportDetailSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeListForBindStockTakeOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeNotificationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeRequestJobListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeRequestListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeRequestSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTakeStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferDetailProductSearchForTPointOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferDetailProductSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferLocationUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferStatusTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockTransferUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierAddressListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierContactWithAddressSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteNotificationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNotePendingListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNotePendingListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNotePrintSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteReferenceValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteSaveImportOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteSearchExportOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteSearchWithTRNoOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierCreditNoteSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierForGlobalIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierForSynchronizingOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierForSyncronisingIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierListForSetUpOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierReturnLookupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierReturnNonTrackableItemOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierReturnStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierReturnTrackableItemOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSaveWithTransectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSearchForSetupOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSetupSaveWithTransectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSiteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierSynchronisingSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierTypeSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SuppliersProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SynchronisedConnectionDefinitionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SynchronisedListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SynchronisedProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SynchronisedSupplierListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SynchronisingIDOperationCompleted;
        
        private System.Threading.SendOrPostCallback SynchronisingSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback TMobileConnectionFileInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback TargetSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback TariffHandsetReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback TariffProductFindProductClassOperationCompleted;
        
        private System.Threading.SendOrPostCallback TariffProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TariffProductSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback TariffProfitabilityListOperationCompleted;
        
        /// <summary>
        /// TaskList1 sorts ahead of TaskList because the digit 1 comes before uppercase O in
        /// ordinal order. The two fields never share a delegate.
        /// </summary>
        private System.Threading.SendOrPostCallback TaskList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback TaskListOperationCompleted;
        
        /// <summary>
        /// TaskUpdate1, TaskUpdate2 and TaskUpdate are three independent fields. Each carries its
        /// own callback and is null until set.
        /// </summary>
        private System.Threading.SendOrPostCallback TaskUpdate1OperationCompleted;
        
        private System.Threading.SendOrPostCallback TaskUpdate2OperationCompleted;
        
        private System.Threading.SendOrPostCallback TaskUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback TempProductIDInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback ThreeConnectionFileInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback TitleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TitleSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackItemsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemSearchForDealerOperationCompleted;
        
        private System.Threading.SendOrPostCallback TradingTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TransactionTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback URUCheckLogInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback URUConnectionTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback URUProfileRuleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback UnAllocatedRenewalsOperationCompleted;
        
        private System.Threading.SendOrPostCallback UnMatchAllocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdateConnectionDirectOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdateConnectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdateInvoicePrintedStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdateInvoiceStatusIDOperationCompleted;
        
        /// <summary>
        /// UpdateInvoiceStatusID_2 is distinct from UpdateInvoiceStatusID. The underscore and digit
        /// are part of the name, so every reference must include them.
        /// </summary>
        private System.Threading.SendOrPostCallback UpdateInvoiceStatusID_2OperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdateMailMergeDocumentOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdateSaleNoteOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpfrontSubsidyClaimReportUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback UserAuthenticateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ValidateDistributerEmplayeeOperationCompleted;
        
        private System.Threading.SendOrPostCallback ValidateDistributerEmployeeByValOperationCompleted;
        
        private System.Threading.SendOrPostCallback ValidateEmployeeforSupplierOperationCompleted;
        
        private System.Threading.SendOrPostCallback ViewDeliverAddressLengthOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusCaculateDealerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusCaculateNetworkListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusCaculateNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusCaculateOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusConnectionTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupBusinessTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupConnectionTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupProductCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupProductCategorySearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusGroupSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusListForAcceleratorAndNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusMatrixListOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusMatrixOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusMatrixSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback VolumeBonusMatrixValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback VoucherInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback WebSaleImportAllInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback WebSaleImportDetailsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback WorkigDayListOperationCompleted;
        
        /// <summary>
        /// productdelete starts with a lowercase p, so it sorts after every uppercase name in
        /// ordinal order. Because C# is case-sensitive, it can only be reached by exactly
        /// productdeleteOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback productdeleteOperationCompleted;
        
        /// <remarks/>
        public event ConnectionSearchForConnectAfterDispatchCompletedEventHandler ConnectionSearchForConnectAfterDispatchCompleted;
        
        /// <remarks/>
        public event GetWorkflowCompletedEventHandler GetWorkflowCompleted;
        
        /// <remarks/>
        public event InitDataByteListCompletedEventHandler InitDataByteListCompleted;
        
        /// <remarks/>
        public event ListProofFieldValueCompletedEventHandler ListProofFieldValueCompleted;
        
        /// <remarks/>
        public event ListProofFieldValueForProofCompletedEventHandler ListProofFieldValueForProofCompleted;
        
        /// <remarks/>
        public event RetailSaleConnectionWizardLookupByteListCompletedEventHandler RetailSaleConnectionWizardLookupByteListCompleted;
        
        /// <remarks/>
        public event SaleOrderRetailSaveByteCompletedEventHandler SaleOrderRetailSaveByteCompleted;
        
        /// <remarks/>
        public event TrackableItemByteListCompletedEventHandler TrackableItemByteListCompleted;
        
        /// <remarks/>
        public event WorkFlowSaveCompletedEventHandler WorkFlowSaveCompleted;
    }
}
