namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <remarks/>
        public event InitialisationRetailSecondaryListCompletedEventHandler InitialisationRetailSecondaryListCompleted;

        /// <remarks/>
        public event InitialisationRetailSecondaryByteListCompletedEventHandler InitialisationRetailSecondaryByteListCompleted;

        /// <remarks/>
        public event DBReadNewUpdatesCompletedEventHandler DBReadNewUpdatesCompleted;

        /// <remarks/>
        public event DBUpdateAvailableCompletedEventHandler DBUpdateAvailableCompleted;

        /// <remarks/>
        public event DBUpdateAvailableWithDetailsCompletedEventHandler DBUpdateAvailableWithDetailsCompleted;

        /// <remarks/>
        public event DealerBusinessURLCompletedEventHandler DealerBusinessURLCompleted;

        /// <remarks/>
        public event DBUpdateCompletedEventHandler DBUpdateCompleted;

        /// <remarks/>
        public event DBVersionListCompletedEventHandler DBVersionListCompleted;

        /// <remarks/>
        public event DBUpdateLockCompletedEventHandler DBUpdateLockCompleted;

        /// <remarks/>
        public event DealerReturnReceiveSelectCompletedEventHandler DealerReturnReceiveSelectCompleted;

        /// <remarks/>
        public event ListDealerReturnReceiveDetailCompletedEventHandler ListDealerReturnReceiveDetailCompleted;

        /// <remarks/>
        public event DealerReturnReceiveOpenSelectedCompletedEventHandler DealerReturnReceiveOpenSelectedCompleted;

        /// <remarks/>
        public event DealerReturnReceiveOpenSelectedCompressedCompletedEventHandler DealerReturnReceiveOpenSelectedCompressedCompleted;

        /// <remarks/>
        public event ListDealerReturnReceiveHeaderAndDetailCompletedEventHandler ListDealerReturnReceiveHeaderAndDetailCompleted;

        /// <remarks/>
        public event DealerReturnReceiveSaveWithTransactionCompletedEventHandler DealerReturnReceiveSaveWithTransactionCompleted;

        /// <remarks/>
        public event ListDealerReturnStatusCompletedEventHandler ListDealerReturnStatusCompleted;

        /// <remarks/>
        public event ListDealerReturnItemSearchCompletedEventHandler ListDealerReturnItemSearchCompleted;

        /// <remarks/>
        public event ListDealerSimpleCompletedEventHandler ListDealerSimpleCompleted;

        /// <remarks/>
        public event ListDealerReturnDetailCompletedEventHandler ListDealerReturnDetailCompleted;

        #if false // repeated: built from wsMain.DealerReturnDetailsAndPayments.cs
        /// <remarks/>
        public event DealerReturnDeatailSelectCompletedEventHandler DealerReturnDeatailSelectCompleted;

        /// <remarks/>
        public event DealerReturnDeatailSelectWithDealerInfoCompletedEventHandler DealerReturnDeatailSelectWithDealerInfoCompleted;

        /// <remarks/>
        public event DealerReturnReceiveOpenSelected1CompletedEventHandler DealerReturnReceiveOpenSelected1Completed;

        /// <remarks/>
        public event ListDealerReturnCompletedEventHandler ListDealerReturnCompleted;

        /// <remarks/>
        public event ListDealerReturnDetailStatusCompletedEventHandler ListDealerReturnDetailStatusCompleted;

        /// <remarks/>
        public event DealerReturnSavedDataListCompletedEventHandler DealerReturnSavedDataListCompleted;
        #endif
    }
}
