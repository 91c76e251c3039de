/*
 * Declares, on the SOAP client proxy wsMain, the events that callers subscribe to so they hear
 * when supplier, product, product commission country and dispatched item requests finish. The
 * class derives from SoapHttpClientProtocol, so one instance holds the connection settings that
 * its requests share. Each event is a field-like event, and its delegate type fixes the arguments
 * a handler receives.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// A field-like event holds null until a handler is added, so code that raises it must
        /// check for null first. Handlers added with += are each called in the order they were
        /// added.
        /// </summary>
        public event SupplierForSyncronisingIDCompletedEventHandler SupplierForSyncronisingIDCompleted;
        
        public event SupplierForGlobalIDCompletedEventHandler SupplierForGlobalIDCompleted;
        
        public event SupplierSaveCompletedEventHandler SupplierSaveCompleted;
        
        /// <summary>
        /// The name is spelled "Transection" to match its delegate type, and subscribers must use
        /// exactly this spelling. Renaming the event breaks any code that subscribes to it by this
        /// name.
        /// </summary>
        public event SupplierSaveWithTransectionCompletedEventHandler SupplierSaveWithTransectionCompleted;
        
        public event SupplierSetupSaveWithTransectionCompletedEventHandler SupplierSetupSaveWithTransectionCompleted;
        
        public event SupplierContactWithAddressSaveCompletedEventHandler SupplierContactWithAddressSaveCompleted;
        
        public event SupplierSearchCompletedEventHandler SupplierSearchCompleted;
        
        public event SupplierSearchForSetupCompletedEventHandler SupplierSearchForSetupCompleted;
        
        public event SupplierTypeListCompletedEventHandler SupplierTypeListCompleted;
        
        public event SupplierSiteListCompletedEventHandler SupplierSiteListCompleted;
        
        public event SupplierTypeSaveCompletedEventHandler SupplierTypeSaveCompleted;
        
        public event SupplierAddressListCompletedEventHandler SupplierAddressListCompleted;
        
        public event AttributeListForProductTypeCompletedEventHandler AttributeListForProductTypeCompleted;
        
        public event ProductSaveCompletedEventHandler ProductSaveCompleted;
        
        public event ProductListForAddOnCompletedEventHandler ProductListForAddOnCompleted;
        
        public event ProductSaveFromAddOnCompletedEventHandler ProductSaveFromAddOnCompleted;
        
        public event ProductsSaveByCategoryCompletedEventHandler ProductsSaveByCategoryCompleted;
        
        public event ProductAttributeListCompletedEventHandler ProductAttributeListCompleted;
        
        /// <summary>
        /// The lower-case name matches its delegate type, so callers must subscribe using exactly
        /// this spelling.
        /// </summary>
        public event productdeleteCompletedEventHandler productdeleteCompleted;
        
        public event ProductCommissionCountryforSynchronizingCompletedEventHandler ProductCommissionCountryforSynchronizingCompleted;
        
        public event DispatchedItemDetailsCompletedEventHandler DispatchedItemDetailsCompleted;
        
        public event ProductCommissionCountryListForIDCompletedEventHandler ProductCommissionCountryListForIDCompleted;
        
        public event ProductCommissionCountryListForIDandEffectiveDateCompletedEventHandler ProductCommissionCountryListForIDandEffectiveDateCompleted;
        
        public event ProductCommissionCountryListCompletedEventHandler ProductCommissionCountryListCompleted;
        
        public event ListProductCommissionCountryCompletedEventHandler ListProductCommissionCountryCompleted;
        
        /// <summary>
        /// This is a separate event from the synchronizing list event above, so a handler on one
        /// does not receive the other's completions.
        /// </summary>
        public event SaveProductCommissionCountryForSynchronizingCompletedEventHandler SaveProductCommissionCountryForSynchronizingCompleted;
    }
}
