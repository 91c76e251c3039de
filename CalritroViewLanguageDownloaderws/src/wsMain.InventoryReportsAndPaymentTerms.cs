namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each callback field is created lazily by the first async call of its operation and then
        /// reused, so repeated calls never allocate a new delegate.
        /// </summary>
        private System.Threading.SendOrPostCallback StockStatusDetails_AgeItemsOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryHistoryUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback RestockItemUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback InternalTransferItemUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback InternalTransferItemUpdateByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListInventoryAllReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockInventorySearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback StockInventoryDetailSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentTermListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentTermsSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentTermScheduleListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentTermScheduleSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentTermTypeListOperationCompleted;
        
        /// <summary>
        /// Completion events are raised through the callback above, on the synchronization context
        /// captured when the async call started. For a UI caller, that is the UI thread.
        /// </summary>
        public event StockStatusDetails_AgeItemsCompletedEventHandler StockStatusDetails_AgeItemsCompleted;
        
        public event InventoryHistoryUpdateCompletedEventHandler InventoryHistoryUpdateCompleted;
        
        #if false // repeated: built from wsMain.PaymentTermAndAllocationEvents.cs
        public event RestockItemUpdateCompletedEventHandler RestockItemUpdateCompleted;
        
        public event InternalTransferItemUpdateCompletedEventHandler InternalTransferItemUpdateCompleted;
        
        public event InternalTransferItemUpdateByteCompletedEventHandler InternalTransferItemUpdateByteCompleted;
        
        public event ListInventoryAllReportCompletedEventHandler ListInventoryAllReportCompleted;
        
        public event StockInventorySearchCompletedEventHandler StockInventorySearchCompleted;
        
        public event StockInventoryDetailSearchCompletedEventHandler StockInventoryDetailSearchCompleted;
        
        public event PaymentTermListCompletedEventHandler PaymentTermListCompleted;
        
        public event PaymentTermsSaveCompletedEventHandler PaymentTermsSaveCompleted;
        
        public event PaymentTermScheduleListCompletedEventHandler PaymentTermScheduleListCompleted;
        
        public event PaymentTermScheduleSaveCompletedEventHandler PaymentTermScheduleSaveCompleted;
        
        public event PaymentTermTypeListCompletedEventHandler PaymentTermTypeListCompleted;
        #endif
        
        /// <summary>
        /// Overload without a user state. It passes null, so the completion cannot be told apart
        /// from other pending calls of this operation.
        /// </summary>
        public void StockStatusDetails_AgeItemsAsync(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intTrackableItemStatus, string strDealerCode, int intSupplierID, bool bSupCredit) {
            this.StockStatusDetails_AgeItemsAsync(dtDateFrom, intChannelID, intRegionID, intSiteID, intLocationID, intDepartmentID, intProductCategoryID, intTrackableItemStatus, strDealerCode, intSupplierID, bSupCredit, null);
        }
        
        /// <summary>
        /// Starts the call and returns at once. The result, or any fault, arrives only through
        /// StockStatusDetails_AgeItemsCompleted. A non-null userState must not match the state of
        /// another call that is still pending on this proxy.
        /// </summary>
        public void StockStatusDetails_AgeItemsAsync(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intTrackableItemStatus, string strDealerCode, int intSupplierID, bool bSupCredit, object userState) {
            // The check-then-assign is not synchronized. Two threads racing here at worst each
            // build an equivalent delegate, so the race is harmless.
            if ((this.StockStatusDetails_AgeItemsOperationCompleted == null)) {
                this.StockStatusDetails_AgeItemsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockStatusDetails_AgeItemsOperationCompleted);
            }
            // The operation name must match a SOAP-attributed method on this class, because the
            // protocol looks up the wire mapping by that name. The array is matched to the
            // parameters by position, so its order must follow the method signature exactly.
            this.InvokeAsync("StockStatusDetails_AgeItems", new object[] {
                        dtDateFrom,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intTrackableItemStatus,
                        strDealerCode,
                        intSupplierID,
                        bSupCredit}, this.StockStatusDetails_AgeItemsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished async call. The argument is always the InvokeCompletedEventArgs
        /// built by the protocol base class.
        /// </summary>
        private void OnStockStatusDetails_AgeItemsOperationCompleted(object arg) {
            // If nothing is subscribed, the outcome is dropped silently, including any server
            // fault or transport error.
            if ((this.StockStatusDetails_AgeItemsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed on unchanged. Handlers should check them before
                // reading the result.
                this.StockStatusDetails_AgeItemsCompleted(this, new StockStatusDetails_AgeItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The wire names come from this attribute, not from the C# name. Literal use with wrapped
        /// style means the four arguments are sent as child elements of one request element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryHistoryUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool InventoryHistoryUpdate(int intSiteID, int intLocationID, int intUpdatedBy, string strDealerCode) {
            // Blocks the calling thread until the response arrives. A SOAP fault comes back as an
            // exception, not as a false return.
            object[] results = this.Invoke("InventoryHistoryUpdate", new object[] {
                        intSiteID,
                        intLocationID,
                        intUpdatedBy,
                        strDealerCode});
            // For a wrapped response, the return value is always the first entry of the results
            // array, ahead of any out parameters.
            return ((bool)(results[0]));
        }
        
        public void InventoryHistoryUpdateAsync(int intSiteID, int intLocationID, int intUpdatedBy, string strDealerCode) {
            this.InventoryHistoryUpdateAsync(intSiteID, intLocationID, intUpdatedBy, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form of InventoryHistoryUpdate. The bool result is read later from
        /// InventoryHistoryUpdateCompleted.
        /// </summary>
        public void InventoryHistoryUpdateAsync(int intSiteID, int intLocationID, int intUpdatedBy, string strDealerCode, object userState) {
            if ((this.InventoryHistoryUpdateOperationCompleted == null)) {
                this.InventoryHistoryUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryHistoryUpdateOperationCompleted);
            }
            // The arguments must stay in the same order as the blocking method's parameters, for
            // the same positional matching.
            this.InvokeAsync("InventoryHistoryUpdate", new object[] {
                        intSiteID,
                        intLocationID,
                        intUpdatedBy,
                        strDealerCode}, this.InventoryHistoryUpdateOperationCompleted, userState);
        }
        
        private void OnInventoryHistoryUpdateOperationCompleted(object arg) {
            if ((this.InventoryHistoryUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryHistoryUpdateCompleted(this, new InventoryHistoryUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// All three DataSets are serialized as XML, with schema and data, inside the request.
        /// Large sets make the message grow in step with their size.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RestockItemUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool RestockItemUpdate(System.Data.DataSet dsTrackableItem, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, int iProductID, int iQty, int iStatusID, int iSiteID, int iLocationID, bool bIsAvailableForSaleLoc) {
            // DataSet arguments are serialized when the call is made. Changes made to them after
            // this returns are not sent.
            object[] results = this.Invoke("RestockItemUpdate", new object[] {
                        dsTrackableItem,
                        dsInventory,
                        dsInventoryAudit,
                        strDealerCode,
                        iProductID,
                        iQty,
                        iStatusID,
                        iSiteID,
                        iLocationID,
                        bIsAvailableForSaleLoc});
            // Only the bool is returned. Any changes the server made to the passed DataSets do not
            // flow back to the caller's copies.
            return ((bool)(results[0]));
        }
        
        public void RestockItemUpdateAsync(System.Data.DataSet dsTrackableItem, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, int iProductID, int iQty, int iStatusID, int iSiteID, int iLocationID, bool bIsAvailableForSaleLoc) {
            this.RestockItemUpdateAsync(dsTrackableItem, dsInventory, dsInventoryAudit, strDealerCode, iProductID, iQty, iStatusID, iSiteID, iLocationID, bIsAvailableForSaleLoc, null);
        }
        
        /// <summary>
        /// Async form of RestockItemUpdate. Do not change the DataSets until the completion event
        /// fires, because serialization happens on the worker side of the call.
        /// </summary>
        public void RestockItemUpdateAsync(System.Data.DataSet dsTrackableItem, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, int iProductID, int iQty, int iStatusID, int iSiteID, int iLocationID, bool bIsAvailableForSaleLoc, object userState) {
            if ((this.RestockItemUpdateOperationCompleted == null)) {
                this.RestockItemUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRestockItemUpdateOperationCompleted);
            }
            this.InvokeAsync("RestockItemUpdate", new object[] {
                        dsTrackableItem,
                        dsInventory,
                        dsInventoryAudit,
                        strDealerCode,
                        iProductID,
                        iQty,
                        iStatusID,
                        iSiteID,
                        iLocationID,
                        bIsAvailableForSaleLoc}, this.RestockItemUpdateOperationCompleted, userState);
        }
        
        private void OnRestockItemUpdateOperationCompleted(object arg) {
            if ((this.RestockItemUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RestockItemUpdateCompleted(this, new RestockItemUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same argument layout as RestockItemUpdate for the first four values, followed by two
        /// more DataSets. Both the blocking and async forms must keep this order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InternalTransferItemUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool InternalTransferItemUpdate(System.Data.DataSet dsTrackableItem, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, System.Data.DataSet dsInventoryContainer, System.Data.DataSet dsAllocateSale) {
            object[] results = this.Invoke("InternalTransferItemUpdate", new object[] {
                        dsTrackableItem,
                        dsInventory,
                        dsInventoryAudit,
                        strDealerCode,
                        dsInventoryContainer,
                        dsAllocateSale});
            return ((bool)(results[0]));
        }
        
        public void InternalTransferItemUpdateAsync(System.Data.DataSet dsTrackableItem, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, System.Data.DataSet dsInventoryContainer, System.Data.DataSet dsAllocateSale) {
            this.InternalTransferItemUpdateAsync(dsTrackableItem, dsInventory, dsInventoryAudit, strDealerCode, dsInventoryContainer, dsAllocateSale, null);
        }
        
        public void InternalTransferItemUpdateAsync(System.Data.DataSet dsTrackableItem, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, System.Data.DataSet dsInventoryContainer, System.Data.DataSet dsAllocateSale, object userState) {
            if ((this.InternalTransferItemUpdateOperationCompleted == null)) {
                this.InternalTransferItemUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInternalTransferItemUpdateOperationCompleted);
            }
            this.InvokeAsync("InternalTransferItemUpdate", new object[] {
                        dsTrackableItem,
                        dsInventory,
                        dsInventoryAudit,
                        strDealerCode,
                        dsInventoryContainer,
                        dsAllocateSale}, this.InternalTransferItemUpdateOperationCompleted, userState);
        }
        
        private void OnInternalTransferItemUpdateOperationCompleted(object arg) {
            if ((this.InternalTransferItemUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InternalTransferItemUpdateCompleted(this, new InternalTransferItemUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The trackable items travel as a byte array, not a DataSet. The attribute makes
        /// XmlSerializer write it as a base64Binary text element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InternalTransferItemUpdateByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool InternalTransferItemUpdateByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] arrTrackableItems, System.Data.DataSet dsInventory, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] dsInventoryAudit, string strDealerCode, System.Data.DataSet dsInventoryContainer, System.Data.DataSet dsAllocateSale) {
            object[] results = this.Invoke("InternalTransferItemUpdateByte", new object[] {
                        arrTrackableItems,
                        dsInventory,
                        dsInventoryAudit,
                        strDealerCode,
                        dsInventoryContainer,
                        dsAllocateSale});
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// The byte array passed here must be in the form the server expects for base64Binary. The
        /// proxy does not inspect or validate its content.
        /// </summary>
        public void InternalTransferItemUpdateByteAsync(byte[] arrTrackableItems, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, System.Data.DataSet dsInventoryContainer, System.Data.DataSet dsAllocateSale) {
            this.InternalTransferItemUpdateByteAsync(arrTrackableItems, dsInventory, dsInventoryAudit, strDealerCode, dsInventoryContainer, dsAllocateSale, null);
        }
        
        /// <summary>
        /// A null byte array is passed through as is. How the server treats a missing element is
        /// decided on the server side.
        /// </summary>
        public void InternalTransferItemUpdateByteAsync(byte[] arrTrackableItems, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, string strDealerCode, System.Data.DataSet dsInventoryContainer, System.Data.DataSet dsAllocateSale, object userState) {
            if ((this.InternalTransferItemUpdateByteOperationCompleted == null)) {
                this.InternalTransferItemUpdateByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInternalTransferItemUpdateByteOperationCompleted);
            }
            // Base64 grows the payload by a third, rounded up to whole 4-character blocks. For
            // example, 3000 bytes become 4000 characters on the wire.
            this.InvokeAsync("InternalTransferItemUpdateByte", new object[] {
                        arrTrackableItems,
                        dsInventory,
                        dsInventoryAudit,
                        strDealerCode,
                        dsInventoryContainer,
                        dsAllocateSale}, this.InternalTransferItemUpdateByteOperationCompleted, userState);
        }
        
        private void OnInternalTransferItemUpdateByteOperationCompleted(object arg) {
            if ((this.InternalTransferItemUpdateByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InternalTransferItemUpdateByteCompleted(this, new InternalTransferItemUpdateByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns a whole report as a DataSet in one response. There is no paging at this level.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListInventoryAllReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListInventoryAllReport(string strProductCode, string strProductName, int intCategory, int intDepartment, int intCurrentStatus, int intSite, int intReportType, string strDealerCode) {
            // Eight values in fixed positional order. The two strings come first, then five ints,
            // then the dealer code last.
            object[] results = this.Invoke("ListInventoryAllReport", new object[] {
                        strProductCode,
                        strProductName,
                        intCategory,
                        intDepartment,
                        intCurrentStatus,
                        intSite,
                        intReportType,
                        strDealerCode});
            // The cast assumes the response carries a DataSet. The value may be null if the server
            // sends an empty result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListInventoryAllReportAsync(string strProductCode, string strProductName, int intCategory, int intDepartment, int intCurrentStatus, int intSite, int intReportType, string strDealerCode) {
            this.ListInventoryAllReportAsync(strProductCode, strProductName, intCategory, intDepartment, intCurrentStatus, intSite, intReportType, strDealerCode, null);
        }
        
        public void ListInventoryAllReportAsync(string strProductCode, string strProductName, int intCategory, int intDepartment, int intCurrentStatus, int intSite, int intReportType, string strDealerCode, object userState) {
            if ((this.ListInventoryAllReportOperationCompleted == null)) {
                this.ListInventoryAllReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListInventoryAllReportOperationCompleted);
            }
            this.InvokeAsync("ListInventoryAllReport", new object[] {
                        strProductCode,
                        strProductName,
                        intCategory,
                        intDepartment,
                        intCurrentStatus,
                        intSite,
                        intReportType,
                        strDealerCode}, this.ListInventoryAllReportOperationCompleted, userState);
        }
        
        private void OnListInventoryAllReportOperationCompleted(object arg) {
            if ((this.ListInventoryAllReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListInventoryAllReportCompleted(this, new ListInventoryAllReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The request, response and result element names contain spaces and differ from the C#
        /// name. These attribute values, not the method name, decide what is put on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Stock Inventory Search", RequestElementName="Stock Inventory Search", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="Stock Inventory SearchResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("Stock Inventory SearchResult")]
        public System.Data.DataSet StockInventorySearch(int SiteID, string ProductCode, string ProductName, bool IsbActive, bool WithDetail, int DepartmentID, int ProductCategoryID, string DealerCode) {
            // The string here must stay the C# method name. It is used to find this method's
            // mapping, not to name the SOAP element.
            object[] results = this.Invoke("StockInventorySearch", new object[] {
                        SiteID,
                        ProductCode,
                        ProductName,
                        IsbActive,
                        WithDetail,
                        DepartmentID,
                        ProductCategoryID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StockInventorySearchAsync(int SiteID, string ProductCode, string ProductName, bool IsbActive, bool WithDetail, int DepartmentID, int ProductCategoryID, string DealerCode) {
            this.StockInventorySearchAsync(SiteID, ProductCode, ProductName, IsbActive, WithDetail, DepartmentID, ProductCategoryID, DealerCode, null);
        }
        
        /// <summary>
        /// Async form of StockInventorySearch. It shares the wire mapping above because it invokes
        /// by the same C# name.
        /// </summary>
        public void StockInventorySearchAsync(int SiteID, string ProductCode, string ProductName, bool IsbActive, bool WithDetail, int DepartmentID, int ProductCategoryID, string DealerCode, object userState) {
            if ((this.StockInventorySearchOperationCompleted == null)) {
                this.StockInventorySearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockInventorySearchOperationCompleted);
            }
            this.InvokeAsync("StockInventorySearch", new object[] {
                        SiteID,
                        ProductCode,
                        ProductName,
                        IsbActive,
                        WithDetail,
                        DepartmentID,
                        ProductCategoryID,
                        DealerCode}, this.StockInventorySearchOperationCompleted, userState);
        }
        
        private void OnStockInventorySearchOperationCompleted(object arg) {
            if ((this.StockInventorySearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockInventorySearchCompleted(this, new StockInventorySearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// DetailType is sent as a plain int. Its meaning is decided on the server side.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockInventoryDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockInventoryDetailSearch(int SiteID, int ProductID, bool WithDetail, int DetailType, string DealerCode) {
            object[] results = this.Invoke("StockInventoryDetailSearch", new object[] {
                        SiteID,
                        ProductID,
                        WithDetail,
                        DetailType,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StockInventoryDetailSearchAsync(int SiteID, int ProductID, bool WithDetail, int DetailType, string DealerCode) {
            this.StockInventoryDetailSearchAsync(SiteID, ProductID, WithDetail, DetailType, DealerCode, null);
        }
        
        public void StockInventoryDetailSearchAsync(int SiteID, int ProductID, bool WithDetail, int DetailType, string DealerCode, object userState) {
            if ((this.StockInventoryDetailSearchOperationCompleted == null)) {
                this.StockInventoryDetailSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockInventoryDetailSearchOperationCompleted);
            }
            this.InvokeAsync("StockInventoryDetailSearch", new object[] {
                        SiteID,
                        ProductID,
                        WithDetail,
                        DetailType,
                        DealerCode}, this.StockInventoryDetailSearchOperationCompleted, userState);
        }
        
        private void OnStockInventoryDetailSearchOperationCompleted(object arg) {
            if ((this.StockInventoryDetailSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockInventoryDetailSearchCompleted(this, new StockInventoryDetailSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// isFormSetup is an int, not a bool, so any integer value is sent unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentTermList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentTermList(int CountryID, int isFormSetup, string strDealerCode) {
            object[] results = this.Invoke("PaymentTermList", new object[] {
                        CountryID,
                        isFormSetup,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PaymentTermListAsync(int CountryID, int isFormSetup, string strDealerCode) {
            this.PaymentTermListAsync(CountryID, isFormSetup, strDealerCode, null);
        }
        
        public void PaymentTermListAsync(int CountryID, int isFormSetup, string strDealerCode, object userState) {
            if ((this.PaymentTermListOperationCompleted == null)) {
                this.PaymentTermListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentTermListOperationCompleted);
            }
            this.InvokeAsync("PaymentTermList", new object[] {
                        CountryID,
                        isFormSetup,
                        strDealerCode}, this.PaymentTermListOperationCompleted, userState);
        }
        
        private void OnPaymentTermListOperationCompleted(object arg) {
            if ((this.PaymentTermListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentTermListCompleted(this, new PaymentTermListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Save returns a DataSet, not a status flag. Callers needing the server's view of the
        /// saved rows must use this result rather than dsChanges.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentTermsSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentTermsSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is sent whole. If only changed rows are meant to be sent, the caller has
            // to do that filtering before this call.
            object[] results = this.Invoke("PaymentTermsSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PaymentTermsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.PaymentTermsSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Async save. Two pending saves on this proxy need different non-null userState values, or
        /// none.
        /// </summary>
        public void PaymentTermsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.PaymentTermsSaveOperationCompleted == null)) {
                this.PaymentTermsSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentTermsSaveOperationCompleted);
            }
            this.InvokeAsync("PaymentTermsSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.PaymentTermsSaveOperationCompleted, userState);
        }
        
        private void OnPaymentTermsSaveOperationCompleted(object arg) {
            if ((this.PaymentTermsSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentTermsSaveCompleted(this, new PaymentTermsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists the schedules of a single payment term identified by PaymentTermID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentTermScheduleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentTermScheduleList(int PaymentTermID, string strDealerCode) {
            object[] results = this.Invoke("PaymentTermScheduleList", new object[] {
                        PaymentTermID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PaymentTermScheduleListAsync(int PaymentTermID, string strDealerCode) {
            this.PaymentTermScheduleListAsync(PaymentTermID, strDealerCode, null);
        }
        
        public void PaymentTermScheduleListAsync(int PaymentTermID, string strDealerCode, object userState) {
            if ((this.PaymentTermScheduleListOperationCompleted == null)) {
                this.PaymentTermScheduleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentTermScheduleListOperationCompleted);
            }
            this.InvokeAsync("PaymentTermScheduleList", new object[] {
                        PaymentTermID,
                        strDealerCode}, this.PaymentTermScheduleListOperationCompleted, userState);
        }
        
        private void OnPaymentTermScheduleListOperationCompleted(object arg) {
            if ((this.PaymentTermScheduleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentTermScheduleListCompleted(this, new PaymentTermScheduleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same pattern as PaymentTermsSave: the changes DataSet goes out, and a DataSet comes back
        /// as the result.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentTermScheduleSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentTermScheduleSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("PaymentTermScheduleSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PaymentTermScheduleSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.PaymentTermScheduleSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void PaymentTermScheduleSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.PaymentTermScheduleSaveOperationCompleted == null)) {
                this.PaymentTermScheduleSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentTermScheduleSaveOperationCompleted);
            }
            this.InvokeAsync("PaymentTermScheduleSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.PaymentTermScheduleSaveOperationCompleted, userState);
        }
        
        private void OnPaymentTermScheduleSaveOperationCompleted(object arg) {
            if ((this.PaymentTermScheduleSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentTermScheduleSaveCompleted(this, new PaymentTermScheduleSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The dealer code is the only argument, so the returned types depend only on it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentTermTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentTermTypeList(string strDealerCode) {
            object[] results = this.Invoke("PaymentTermTypeList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PaymentTermTypeListAsync(string strDealerCode) {
            this.PaymentTermTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Async form of PaymentTermTypeList. The result arrives in PaymentTermTypeListCompleted,
        /// and only if a handler is attached.
        /// </summary>
        public void PaymentTermTypeListAsync(string strDealerCode, object userState) {
            if ((this.PaymentTermTypeListOperationCompleted == null)) {
                this.PaymentTermTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentTermTypeListOperationCompleted);
            }
            this.InvokeAsync("PaymentTermTypeList", new object[] {
                        strDealerCode}, this.PaymentTermTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Same dispatch as the other completion handlers: wrap the results and raise the typed
        /// event if any handler is attached.
        /// </summary>
        private void OnPaymentTermTypeListOperationCompleted(object arg) {
            if ((this.PaymentTermTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentTermTypeListCompleted(this, new PaymentTermTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
