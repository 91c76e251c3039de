/*
 * Declares public completion events on the SOAP client proxy class, one per remote operation:
 * volume bonus matrices, calculations and groups, delivery methods and courier links, and manager
 * lists. Each is a field-like event typed by its own handler delegate. Callers subscribe with +=
 * and unsubscribe with -=, and the compiler makes those accessors thread-safe. As a partial class,
 * these members join the other declarations of wsMain into one type.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Stays null until a handler is attached, so code that raises it must test for null or
        /// copy it first. A handler added twice runs twice, and removing a handler that was never
        /// attached does nothing.
        /// </summary>
        public event VolumeBonusMatrixSaveCompletedEventHandler VolumeBonusMatrixSaveCompleted;
        
        public event VolumeBonusMatrixValidationCompletedEventHandler VolumeBonusMatrixValidationCompleted;
        
        public event VolumeBonusListForAcceleratorAndNetworkCompletedEventHandler VolumeBonusListForAcceleratorAndNetworkCompleted;
        
        public event VolumeBonusCaculateNetworkListCompletedEventHandler VolumeBonusCaculateNetworkListCompleted;
        
        public event NetworkVolumeBonusCalculateNetworkDetailsListCompletedEventHandler NetworkVolumeBonusCalculateNetworkDetailsListCompleted;
        
        public event VolumeBonusCaculateDealerListCompletedEventHandler VolumeBonusCaculateDealerListCompleted;
        
        /// <summary>
        /// Handlers run in the order they were added, and an exception thrown by one stops the
        /// handlers after it from running.
        /// </summary>
        public event VolumeBonusCaculateCompletedEventHandler VolumeBonusCaculateCompleted;
        
        public event VolumeBonusCaculateNetworkCompletedEventHandler VolumeBonusCaculateNetworkCompleted;
        
        public event VolumeBonusGroupListCompletedEventHandler VolumeBonusGroupListCompleted;
        
        public event VolumeBonusGroupDetailListCompletedEventHandler VolumeBonusGroupDetailListCompleted;
        
        public event VolumeBonusGroupConnectionTypeListCompletedEventHandler VolumeBonusGroupConnectionTypeListCompleted;
        
        public event VolumeBonusGroupBusinessTypeListCompletedEventHandler VolumeBonusGroupBusinessTypeListCompleted;
        
        public event VolumeBonusGroupProductCategoryListCompletedEventHandler VolumeBonusGroupProductCategoryListCompleted;
        
        public event VolumeBonusGroupSaveCompletedEventHandler VolumeBonusGroupSaveCompleted;
        
        public event VolumeBonusGroupProductCategorySearchCompletedEventHandler VolumeBonusGroupProductCategorySearchCompleted;
        
        public event DeliveryProductDetailsCompletedEventHandler DeliveryProductDetailsCompleted;
        
        public event CourierLinkCompletedEventHandler CourierLinkCompleted;
        
        public event DeliveryMethodsListCompletedEventHandler DeliveryMethodsListCompleted;
        
        public event DeliveryMethodWithLabelPrinterListCompletedEventHandler DeliveryMethodWithLabelPrinterListCompleted;
        
        public event DeliveryMethodsListForSaleFullfimentCompletedEventHandler DeliveryMethodsListForSaleFullfimentCompleted;
        
        public event DeliveryMethodsSaveCompletedEventHandler DeliveryMethodsSaveCompleted;
        
        public event ManagerListCompletedEventHandler ManagerListCompleted;
        
        public event ManagerListForEffectedStatusCompletedEventHandler ManagerListForEffectedStatusCompleted;
        
        /// <summary>
        /// The event holds a reference to each handler's target and keeps it alive, so subscribers
        /// to a long-lived proxy should unsubscribe when done.
        /// </summary>
        public event ManagerLookUpListCompletedEventHandler ManagerLookUpListCompleted;
    }
}
