/*
 * Declares the completion events of the SOAP client proxy class wsMain, one per web service
 * operation for trackable items, tracking numbers, delivery status, product availability and item
 * saving. Each event is typed by its own handler delegate, so a subscriber hears only the
 * operation it attached to. These events are part of the event-based asynchronous pattern, in
 * which a finished call is reported through its matching Completed event.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        public event CouriorTrackingNumbrsExportSearchCompletedEventHandler CouriorTrackingNumbrsExportSearchCompleted;
        
        public event CustomerDeliveryStatusUpdateCompletedEventHandler CustomerDeliveryStatusUpdateCompleted;
        
        public event TrackItemsListCompletedEventHandler TrackItemsListCompleted;
        
        public event TrackableNumberRowsCompletedEventHandler TrackableNumberRowsCompleted;
        
        public event TrackableNumberListForTrackableItemIDCompletedEventHandler TrackableNumberListForTrackableItemIDCompleted;
        
        public event TrackableItemListForIDCompletedEventHandler TrackableItemListForIDCompleted;
        
        /// <summary>
        /// IsTrackableItemExist and IsTrackableItemExist1 are separate events with separate
        /// delegate types, so a handler on one never receives the other's completions.
        /// </summary>
        public event IsTrackableItemExistCompletedEventHandler IsTrackableItemExistCompleted;
        
        public event IsTrackableItemExist1CompletedEventHandler IsTrackableItemExist1Completed;
        
        public event TrackableItemListWithTrackablesCompletedEventHandler TrackableItemListWithTrackablesCompleted;
        
        /// <summary>
        /// This name differs from the event above only by a final "s". They are distinct events, so
        /// attaching to the wrong one silently misses results.
        /// </summary>
        public event TrackableItemListWithTrackableCompletedEventHandler TrackableItemListWithTrackableCompleted;
        
        public event TrackableItemListForInternalTransferCompletedEventHandler TrackableItemListForInternalTransferCompleted;
        
        public event TrackableItemListCompletedEventHandler TrackableItemListCompleted;
        
        public event SimCardTrackableItemListCompletedEventHandler SimCardTrackableItemListCompleted;
        
        public event PINTrackableItemListCompletedEventHandler PINTrackableItemListCompleted;
        
        public event TrackableItemListForSiteDispatchCompletedEventHandler TrackableItemListForSiteDispatchCompleted;
        
        public event ListWithNumberCompletedEventHandler ListWithNumberCompleted;
        
        public event TrackableItemListForConnectionCompletedEventHandler TrackableItemListForConnectionCompleted;
        
        public event TrackableItemList1CompletedEventHandler TrackableItemList1Completed;
        
        public event TrackableItemList2CompletedEventHandler TrackableItemList2Completed;
        
        public event TrackableItemListLargeStockCompletedEventHandler TrackableItemListLargeStockCompleted;
        
        public event TrackableItemList3CompletedEventHandler TrackableItemList3Completed;
        
        public event ProductAvailabilityListCompletedEventHandler ProductAvailabilityListCompleted;
        
        public event TrackableItemList4CompletedEventHandler TrackableItemList4Completed;
        
        public event TrackableItemByLocationListCompletedEventHandler TrackableItemByLocationListCompleted;
        
        public event TrackableItemSaveCompletedEventHandler TrackableItemSaveCompleted;
        
        /// <summary>
        /// Like every event declared here, this one has a null backing delegate until a handler
        /// attaches with +=.
        /// </summary>
        public event TrackableItemListForRestockCompletedEventHandler TrackableItemListForRestockCompleted;
    }
}
