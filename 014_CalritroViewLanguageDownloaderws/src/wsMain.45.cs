#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotesCompletedEventHandler SaleOrderSearchForCustomerWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNote1CompletedEventHandler SaleOrderSearchForCustomerWithNote1Completed;
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotes1CompletedEventHandler SaleOrderSearchForCustomerWithNotes1Completed;
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompletedEventHandler SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1CompletedEventHandler SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Completed;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompletedEventHandler SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompletedEventHandler SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelReturnableOnlyWithNoteCompletedEventHandler SaleOrderSearchForChannelReturnableOnlyWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelReturnableOnlyWithNotesCompletedEventHandler SaleOrderSearchForChannelReturnableOnlyWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNoteCompletedEventHandler SaleOrderSearchChannelByteWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNotesCompletedEventHandler SaleOrderSearchChannelByteWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNoteforAllTypesCompletedEventHandler SaleOrderSearchChannelByteWithNoteforAllTypesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNoteforAllTypeCompletedEventHandler SaleOrderSearchChannelByteWithNoteforAllTypeCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNoteCompletedEventHandler SaleOrderSearchForChannelWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNotesCompletedEventHandler SaleOrderSearchForChannelWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNoteforAllTypesCompletedEventHandler SaleOrderSearchForChannelWithNoteforAllTypesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNoteforAllTypeCompletedEventHandler SaleOrderSearchForChannelWithNoteforAllTypeCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelReturnableOnlyCompletedEventHandler SaleOrderSearchForChannelReturnableOnlyCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteCompletedEventHandler SaleOrderSearchChannelByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteforSaleFulFillmentCompletedEventHandler SaleOrderSearchChannelByteforSaleFulFillmentCompleted;
    }
}

#pragma warning restore 1591
