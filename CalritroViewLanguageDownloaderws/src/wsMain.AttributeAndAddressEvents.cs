/*
 * Declares, on a partial SOAP client proxy deriving from SoapHttpClientProtocol, public events
 * that callers subscribe to for the results of asynchronous service operations on connection
 * definitions, sources, reference lists, attributes and addresses. Each event uses a delegate type
 * named for its own operation, and a handler must match that type to subscribe. Warning 1591,
 * which reports public members lacking XML documentation, is disabled here and restored after the
 * namespace, so these undocumented events raise no build warnings.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Field-like events hold only their subscriber list; with no handler attached the event is
        /// null, so code raising it must check before invoking.
        /// </summary>
        public event ConnectionDefinitionServiceProviderDeleteCompletedEventHandler ConnectionDefinitionServiceProviderDeleteCompleted;

        public event ConnectionDefinitionServiceProviderCommissionListCompletedEventHandler ConnectionDefinitionServiceProviderCommissionListCompleted;

        public event ConnectionDefinitionServiceProviderCommissionSaveCompletedEventHandler ConnectionDefinitionServiceProviderCommissionSaveCompleted;

        public event ConnectionDefinitionComponentServiceProviderCommissionListCompletedEventHandler ConnectionDefinitionComponentServiceProviderCommissionListCompleted;

        public event ConnectionDefinitionComponentValidateProductTypeCompletedEventHandler ConnectionDefinitionComponentValidateProductTypeCompleted;

        public event ConnectionDefinitionValidateServiceProviderCompletedEventHandler ConnectionDefinitionValidateServiceProviderCompleted;

        public event ConnectionDefinitionValidateTypeCompletedEventHandler ConnectionDefinitionValidateTypeCompleted;

        public event SourceListCompletedEventHandler SourceListCompleted;

        public event SourceUpdateCompletedEventHandler SourceUpdateCompleted;

        public event MaritalStatusListCompletedEventHandler MaritalStatusListCompleted;

        public event ReportFormatListCompletedEventHandler ReportFormatListCompleted;
        
        /// <summary>
        /// The spelling Employeement is part of both the event and delegate names, so subscribers
        /// must write it exactly as declared.
        /// </summary>
        public event EmployeementStatusListCompletedEventHandler EmployeementStatusListCompleted;
        
        public event BankListCompletedEventHandler BankListCompleted;
        
        public event AttributeCategoryListCompletedEventHandler AttributeCategoryListCompleted;
        
        public event AttributeCategorySaveCompletedEventHandler AttributeCategorySaveCompleted;
        
        public event AttributeListCompletedEventHandler AttributeListCompleted;
        
        public event AttributeSaveCompletedEventHandler AttributeSaveCompleted;
        
        public event DefaultAddressListCompletedEventHandler DefaultAddressListCompleted;
        
        /// <summary>
        /// The list and view events say DeliverAddressLength while the save event says
        /// DeliveryAddressLength; each handler must use the name as declared.
        /// </summary>
        public event DeliverAddressLengthListCompletedEventHandler DeliverAddressLengthListCompleted;
        
        public event DeliveryAddressLengthSaveCompletedEventHandler DeliveryAddressLengthSaveCompleted;
        
        public event ViewDeliverAddressLengthCompletedEventHandler ViewDeliverAddressLengthCompleted;
        
        public event GetSaleOrderDeliveryAddressCompletedEventHandler GetSaleOrderDeliveryAddressCompleted;
        
        public event AddressListCompletedEventHandler AddressListCompleted;
        
        public event AddressByObjectTypeListCompletedEventHandler AddressByObjectTypeListCompleted;
        
        public event OwnerAddressByObjectTypeListCompletedEventHandler OwnerAddressByObjectTypeListCompleted;
    }
}

#pragma warning restore 1591
