/*
 * Declares public events on the partial SOAP client class wsMain, which derives from
 * SoapHttpClientProtocol and so acts as an XML Web service client proxy over HTTP. Because the
 * class is partial, these declarations join the other declarations of wsMain into one class at
 * compile time. Each event has its own delegate type, so callers attach a handler to one event
 * with += and remove it with -=. The events hold no state beyond their handler lists.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// As a field-like event, this holds a multicast delegate that is null until the first
        /// handler is added, so any code that raises it must check for null first; the handlers
        /// then run in the order they were added.
        /// </summary>
        public event LeadImportFieldListLeadImport_DuplicateValidationRuleListCompletedEventHandler LeadImportFieldListLeadImport_DuplicateValidationRuleListCompleted;
        
        public event LeadImportFieldConfigurationListCompletedEventHandler LeadImportFieldConfigurationListCompleted;
        
        public event LeadImportFieldConfigurationInsertCompletedEventHandler LeadImportFieldConfigurationInsertCompleted;
        
        public event LeadImportFieldConfigurationDetailInsertCompletedEventHandler LeadImportFieldConfigurationDetailInsertCompleted;
        
        public event LeadImportFieldConfigurationDetailListCompletedEventHandler LeadImportFieldConfigurationDetailListCompleted;
        
        public event LeadImportListCompletedEventHandler LeadImportListCompleted;
        
        public event LeadImportSaveCompletedEventHandler LeadImportSaveCompleted;
        
        public event LeadImportDetailListCompletedEventHandler LeadImportDetailListCompleted;
        
        public event LeadImportDetailSaveCompletedEventHandler LeadImportDetailSaveCompleted;
        
        public event ImportedLeadDetailSearchCompletedEventHandler ImportedLeadDetailSearchCompleted;

        public event ProcessSuspectedDuplicateActionCompletedEventHandler ProcessSuspectedDuplicateActionCompleted;

        public event ProspectDuplicatePreviewListCompletedEventHandler ProspectDuplicatePreviewListCompleted;
        
        public event CampaignReAssignOptionListCompletedEventHandler CampaignReAssignOptionListCompleted;
        
        /// <summary>
        /// The service-timeout and external-service-timeout events are separate members with
        /// separate delegate types, so a handler on one does not receive the other.
        /// </summary>
        public event GetServiceTimeoutCompletedEventHandler GetServiceTimeoutCompleted;
        
        public event GetExternalServiceTimeoutCompletedEventHandler GetExternalServiceTimeoutCompleted;

        public event SaleOrderCancelListCompletedEventHandler SaleOrderCancelListCompleted;
        
        public event SaleBasePickListPrintAllowCompletedEventHandler SaleBasePickListPrintAllowCompleted;

        public event SaleOrderDesPatchAndInvoiceUpdatetCompletedEventHandler SaleOrderDesPatchAndInvoiceUpdatetCompleted;
        
        public event GetContraDetailsCompletedEventHandler GetContraDetailsCompleted;
        
        public event CommissionNameCompletedEventHandler CommissionNameCompleted;
        
        public event ElementTypeListCompletedEventHandler ElementTypeListCompleted;
        
        public event ProductCategoryListForSupplier_NetworkCheckForTariffCompletedEventHandler ProductCategoryListForSupplier_NetworkCheckForTariffCompleted;
        
        public event SelfBillCommissionStatmentDetailsCompletedEventHandler SelfBillCommissionStatmentDetailsCompleted;
        
        /// <summary>
        /// This event is distinct from SelfBillCommissionStatmentDetailsCompleted above, so
        /// subscribing to one does not subscribe to the other.
        /// </summary>
        public event SelfBillCommissionStatmentDetails1CompletedEventHandler SelfBillCommissionStatmentDetails1Completed;
    }
}
