#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Each async operation has its own callback field, so completions of different operations
        /// never share a handler path.
        /// </summary>
        private System.Threading.SendOrPostCallback DealDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealItemListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealChannelListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveDealsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveDealItemsOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveDealChannelsOperationCompleted;
        
        private System.Threading.SendOrPostCallback LatestDealList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback FulfilmentOrderReferanceValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulFilmentListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulFilmentListForSeachOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulFilmentListForSeachwithDealerNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulFilmentSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback FulFilmentSaleOrderListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillTablesListOperationCompleted;
        
        #if false // repeated: built from wsMain.DealAndFulfilmentEvents.cs
        /// <remarks/>
        public event DealDetailCompletedEventHandler DealDetailCompleted;
        
        /// <remarks/>
        public event DealListCompletedEventHandler DealListCompleted;
        
        /// <remarks/>
        public event DealItemListCompletedEventHandler DealItemListCompleted;
        
        /// <remarks/>
        public event DealChannelListCompletedEventHandler DealChannelListCompleted;
        
        /// <remarks/>
        public event SaveDealsCompletedEventHandler SaveDealsCompleted;
        
        /// <remarks/>
        public event SaveDealItemsCompletedEventHandler SaveDealItemsCompleted;
        
        /// <remarks/>
        public event SaveDealChannelsCompletedEventHandler SaveDealChannelsCompleted;
        
        /// <remarks/>
        public event LatestDealList1CompletedEventHandler LatestDealList1Completed;
        
        /// <remarks/>
        public event FulfilmentOrderReferanceValidationCompletedEventHandler FulfilmentOrderReferanceValidationCompleted;
        
        /// <remarks/>
        public event FulFilmentListCompletedEventHandler FulFilmentListCompleted;
        
        /// <remarks/>
        public event FulFilmentListForSeachCompletedEventHandler FulFilmentListForSeachCompleted;
        
        /// <remarks/>
        public event FulFilmentListForSeachwithDealerNameCompletedEventHandler FulFilmentListForSeachwithDealerNameCompleted;
        
        /// <remarks/>
        public event FulFilmentSaveCompletedEventHandler FulFilmentSaveCompleted;
        
        /// <remarks/>
        public event FulFilmentSaleOrderListCompletedEventHandler FulFilmentSaleOrderListCompleted;
        
        /// <remarks/>
        public event SelfBillTablesListCompletedEventHandler SelfBillTablesListCompleted;
        #endif
        
        /// <remarks/>
        public void DealDetailAsync(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, bool FreeDeals, object userState) {
            // The callback is built once on first use and reused for every later call of this
            // operation, so repeated calls do not allocate a new delegate each time.
            if ((this.DealDetailOperationCompleted == null)) {
                this.DealDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealDetailOperationCompleted);
            }
            // The completion callback is posted through the synchronization context captured when
            // this call starts. Started from a Windows Forms UI thread, DealDetailCompleted is
            // raised on that same thread, so handlers can touch controls directly.
            this.InvokeAsync("DealDetail", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        fromSetUp,
                        FreeDeals}, this.DealDetailOperationCompleted, userState);
        }
        
        private void OnDealDetailOperationCompleted(object arg) {
            // With no handler attached, the finished call is dropped without notice, and any
            // server fault or transport error is dropped with it. Attach the handler before
            // starting the call.
            if ((this.DealDetailCompletedEvent != null)) {
                // The callback always receives an InvokeCompletedEventArgs from InvokeAsync, so
                // this cast only fails if the method is called from somewhere else.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the raw Results array. If Error is set or the call was
                // cancelled, reading its result throws instead of returning a value.
                this.DealDetailCompletedEvent(this, new DealDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealList(string strDealerCode, int DealID) {
            // This is a blocking call on the calling thread. A server fault surfaces as a
            // SoapException, and a network failure as a WebException; neither is caught here.
            object[] results = this.Invoke("DealList", new object[] {
                        strDealerCode,
                        DealID});
            // The wrapped response carries the return value as element zero. A DataSet that was
            // not sent comes back as null, not as an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealListAsync(string strDealerCode, int DealID) {
            // Passing a null userState allows several DealList calls to be in flight at once. A
            // non-null state object must be unique among the calls still outstanding on this
            // client, or InvokeAsync throws.
            this.DealListAsync(strDealerCode, DealID, null);
        }
        
        /// <remarks/>
        public void DealListAsync(string strDealerCode, int DealID, object userState) {
            if ((this.DealListOperationCompleted == null)) {
                this.DealListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealListOperationCompleted);
            }
            // The argument order must match the parameter order of the service operation. Values
            // are serialized by position into the wrapped request element, so swapping
            // strDealerCode and DealID here would send the wrong values.
            this.InvokeAsync("DealList", new object[] {
                        strDealerCode,
                        DealID}, this.DealListOperationCompleted, userState);
        }
        
        private void OnDealListOperationCompleted(object arg) {
            // A DealListCompleted handler gets Error and Cancelled in its args. It should check
            // them before reading the result.
            if ((this.DealListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealListCompletedEvent(this, new DealListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealItemList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealItemList(string strDealerCode, int DealItemID) {
            // Blocks until the service replies. Faults are thrown to the caller rather than
            // returned.
            object[] results = this.Invoke("DealItemList", new object[] {
                        strDealerCode,
                        DealItemID});
            // A null return from the service yields null here, not an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealItemListAsync(string strDealerCode, int DealItemID) {
            this.DealItemListAsync(strDealerCode, DealItemID, null);
        }
        
        /// <remarks/>
        public void DealItemListAsync(string strDealerCode, int DealItemID, object userState) {
            if ((this.DealItemListOperationCompleted == null)) {
                this.DealItemListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealItemListOperationCompleted);
            }
            // Arguments go out by position, in the order the service declares them.
            this.InvokeAsync("DealItemList", new object[] {
                        strDealerCode,
                        DealItemID}, this.DealItemListOperationCompleted, userState);
        }
        
        private void OnDealItemListOperationCompleted(object arg) {
            // Without a subscriber, the result or error of this call is discarded.
            if ((this.DealItemListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealItemListCompletedEvent(this, new DealItemListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealChannelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealChannelList(string strDealerCode, int DealChannelID) {
            // A blocking call. Any SOAP fault propagates to the caller unchanged.
            object[] results = this.Invoke("DealChannelList", new object[] {
                        strDealerCode,
                        DealChannelID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealChannelListAsync(string strDealerCode, int DealChannelID) {
            this.DealChannelListAsync(strDealerCode, DealChannelID, null);
        }
        
        /// <remarks/>
        public void DealChannelListAsync(string strDealerCode, int DealChannelID, object userState) {
            if ((this.DealChannelListOperationCompleted == null)) {
                this.DealChannelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealChannelListOperationCompleted);
            }
            // When userState is not null, it must not already belong to another pending call on
            // this instance.
            this.InvokeAsync("DealChannelList", new object[] {
                        strDealerCode,
                        DealChannelID}, this.DealChannelListOperationCompleted, userState);
        }
        
        private void OnDealChannelListOperationCompleted(object arg) {
            // Raised on the synchronization context captured when the call started, which is the
            // UI thread when started from a form.
            if ((this.DealChannelListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealChannelListCompletedEvent(this, new DealChannelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDeals", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveDeals(string strDealerCode, System.Data.DataSet ds) {
            // The DataSet is serialized whole into the request, so its size directly drives
            // message size and call time.
            object[] results = this.Invoke("SaveDeals", new object[] {
                        strDealerCode,
                        ds});
            // The int is unboxed from element zero. A missing or nil return value makes this throw
            // instead of yielding zero.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SaveDealsAsync(string strDealerCode, System.Data.DataSet ds) {
            this.SaveDealsAsync(strDealerCode, ds, null);
        }
        
        /// <remarks/>
        public void SaveDealsAsync(string strDealerCode, System.Data.DataSet ds, object userState) {
            if ((this.SaveDealsOperationCompleted == null)) {
                this.SaveDealsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveDealsOperationCompleted);
            }
            // The DataSet is serialized as part of this request, so changes made to it after the
            // call starts may or may not be sent. Leave it untouched until SaveDealsCompleted
            // fires.
            this.InvokeAsync("SaveDeals", new object[] {
                        strDealerCode,
                        ds}, this.SaveDealsOperationCompleted, userState);
        }
        
        private void OnSaveDealsOperationCompleted(object arg) {
            // If nobody listens, a failed save goes unreported.
            if ((this.SaveDealsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveDealsCompletedEvent(this, new SaveDealsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDealItems", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveDealItems(string strDealerCode, System.Data.DataSet ds) {
            // The bool is unboxed directly from the response, so a nil return value throws rather
            // than reading as false.
            object[] results = this.Invoke("SaveDealItems", new object[] {
                        strDealerCode,
                        ds});
            // A false result comes from the service's own answer, not from a transport failure;
            // transport failures throw instead.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaveDealItemsAsync(string strDealerCode, System.Data.DataSet ds) {
            this.SaveDealItemsAsync(strDealerCode, ds, null);
        }
        
        /// <remarks/>
        public void SaveDealItemsAsync(string strDealerCode, System.Data.DataSet ds, object userState) {
            if ((this.SaveDealItemsOperationCompleted == null)) {
                this.SaveDealItemsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveDealItemsOperationCompleted);
            }
            // Do not modify the DataSet while this save is pending, because its contents are
            // serialized for the request.
            this.InvokeAsync("SaveDealItems", new object[] {
                        strDealerCode,
                        ds}, this.SaveDealItemsOperationCompleted, userState);
        }
        
        private void OnSaveDealItemsOperationCompleted(object arg) {
            // A false save result and a fault both reach the handler: the first through the
            // result, the second through Error.
            if ((this.SaveDealItemsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveDealItemsCompletedEvent(this, new SaveDealItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDealChannels", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveDealChannels(string strDealerCode, System.Data.DataSet ds) {
            // A blocking save; faults are thrown, not folded into the false result.
            object[] results = this.Invoke("SaveDealChannels", new object[] {
                        strDealerCode,
                        ds});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaveDealChannelsAsync(string strDealerCode, System.Data.DataSet ds) {
            this.SaveDealChannelsAsync(strDealerCode, ds, null);
        }
        
        /// <remarks/>
        public void SaveDealChannelsAsync(string strDealerCode, System.Data.DataSet ds, object userState) {
            if ((this.SaveDealChannelsOperationCompleted == null)) {
                this.SaveDealChannelsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveDealChannelsOperationCompleted);
            }
            // The same DataSet rule applies as for the other saves: keep it unchanged until
            // SaveDealChannelsCompleted is raised.
            this.InvokeAsync("SaveDealChannels", new object[] {
                        strDealerCode,
                        ds}, this.SaveDealChannelsOperationCompleted, userState);
        }
        
        private void OnSaveDealChannelsOperationCompleted(object arg) {
            // With no handler attached, both the bool result and any error are lost.
            if ((this.SaveDealChannelsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveDealChannelsCompletedEvent(this, new SaveDealChannelsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LatestDealList02", RequestElementName="LatestDealList02", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="LatestDealList02Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("LatestDealList02Result")]
        [System.Web.Services.WebMethodAttribute(MessageName="LatestDealList1")]
        public System.Data.DataSet LatestDealList(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, int iSupplierID, bool AllownonStaffCommission, string DealsSearchText) {
            // The string passed to Invoke must equal the WebMethod MessageName "LatestDealList1",
            // not the C# method name LatestDealList. The SOAP action and the wire element names
            // are the separate LatestDealList02 values in the attribute above, so renaming either
            // side alone breaks the call.
            object[] results = this.Invoke("LatestDealList1", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        fromSetUp,
                        iSupplierID,
                        AllownonStaffCommission,
                        DealsSearchText});
            // The result element is read under the name LatestDealList02Result, set by the return
            // attribute. If the service changes that element name, the result here deserializes as
            // null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LatestDealList1Async(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, int iSupplierID, bool AllownonStaffCommission, string DealsSearchText) {
            // A null userState allows several searches to overlap. Their completions then cannot
            // be told apart by state.
            this.LatestDealList1Async(strDealerCode, DealID, NetworkID, ChannelID, DealChannelID, ChannelIDList, Active, UseDealerPriceToCost, fromSetUp, iSupplierID, AllownonStaffCommission, DealsSearchText, null);
        }
        
        /// <remarks/>
        public void LatestDealList1Async(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, int iSupplierID, bool AllownonStaffCommission, string DealsSearchText, object userState) {
            if ((this.LatestDealList1OperationCompleted == null)) {
                this.LatestDealList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnLatestDealList1OperationCompleted);
            }
            // Twelve positional arguments; their order must match the service exactly. The ints
            // and bools are not checked by type at this point, so a swapped pair still compiles
            // and sends wrong values.
            this.InvokeAsync("LatestDealList1", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        fromSetUp,
                        iSupplierID,
                        AllownonStaffCommission,
                        DealsSearchText}, this.LatestDealList1OperationCompleted, userState);
        }
        
        private void OnLatestDealList1OperationCompleted(object arg) {
            // Overlapping searches each raise this event on completion, and not necessarily in the
            // order they were started.
            if ((this.LatestDealList1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LatestDealList1CompletedEvent(this, new LatestDealList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentOrderReferanceValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string FulfilmentOrderReferanceValidation(string strDealerCode, System.Data.DataSet ds, string FileName) {
            // Returns the service's string answer as it stands. A nil response gives null, so
            // callers should not assume an empty string.
            object[] results = this.Invoke("FulfilmentOrderReferanceValidation", new object[] {
                        strDealerCode,
                        ds,
                        FileName});
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void FulfilmentOrderReferanceValidationAsync(string strDealerCode, System.Data.DataSet ds, string FileName) {
            this.FulfilmentOrderReferanceValidationAsync(strDealerCode, ds, FileName, null);
        }
        
        /// <remarks/>
        public void FulfilmentOrderReferanceValidationAsync(string strDealerCode, System.Data.DataSet ds, string FileName, object userState) {
            if ((this.FulfilmentOrderReferanceValidationOperationCompleted == null)) {
                this.FulfilmentOrderReferanceValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentOrderReferanceValidationOperationCompleted);
            }
            // ds and FileName travel in one request. The DataSet must stay unchanged until the
            // completion event fires.
            this.InvokeAsync("FulfilmentOrderReferanceValidation", new object[] {
                        strDealerCode,
                        ds,
                        FileName}, this.FulfilmentOrderReferanceValidationOperationCompleted, userState);
        }
        
        private void OnFulfilmentOrderReferanceValidationOperationCompleted(object arg) {
            // Validation errors reported by the service arrive as the string result. Transport or
            // SOAP failures arrive in Error instead.
            if ((this.FulfilmentOrderReferanceValidationCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentOrderReferanceValidationCompletedEvent(this, new FulfilmentOrderReferanceValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulFilmentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulFilmentList(string strDealerCode, int FulfilmentOrderID) {
            // A blocking fetch of a single fulfilment order's DataSet; failures are thrown to the
            // caller.
            object[] results = this.Invoke("FulFilmentList", new object[] {
                        strDealerCode,
                        FulfilmentOrderID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void FulFilmentListAsync(string strDealerCode, int FulfilmentOrderID) {
            this.FulFilmentListAsync(strDealerCode, FulfilmentOrderID, null);
        }
        
        /// <remarks/>
        public void FulFilmentListAsync(string strDealerCode, int FulfilmentOrderID, object userState) {
            if ((this.FulFilmentListOperationCompleted == null)) {
                this.FulFilmentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulFilmentListOperationCompleted);
            }
            // Positional arguments: dealer code first, then the order id.
            this.InvokeAsync("FulFilmentList", new object[] {
                        strDealerCode,
                        FulfilmentOrderID}, this.FulFilmentListOperationCompleted, userState);
        }
        
        private void OnFulFilmentListOperationCompleted(object arg) {
            // Without a subscriber, this result is discarded.
            if ((this.FulFilmentListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulFilmentListCompletedEvent(this, new FulFilmentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulFilmentListForSeach", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulFilmentListForSeach(string strDealerCode, int DealerID, System.DateTime Fromdate, System.DateTime Todate, int Status, string OrderRef) {
            // Fromdate and Todate are serialized as xsd:dateTime. Their DateTimeKind affects
            // whether a time-zone offset is written, which can shift the range the service sees.
            object[] results = this.Invoke("FulFilmentListForSeach", new object[] {
                        strDealerCode,
                        DealerID,
                        Fromdate,
                        Todate,
                        Status,
                        OrderRef});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void FulFilmentListForSeachAsync(string strDealerCode, int DealerID, System.DateTime Fromdate, System.DateTime Todate, int Status, string OrderRef) {
            this.FulFilmentListForSeachAsync(strDealerCode, DealerID, Fromdate, Todate, Status, OrderRef, null);
        }
        
        /// <remarks/>
        public void FulFilmentListForSeachAsync(string strDealerCode, int DealerID, System.DateTime Fromdate, System.DateTime Todate, int Status, string OrderRef, object userState) {
            if ((this.FulFilmentListForSeachOperationCompleted == null)) {
                this.FulFilmentListForSeachOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulFilmentListForSeachOperationCompleted);
            }
            // The date values are serialized when the request is built, with the same DateTimeKind
            // effect as in the blocking call.
            this.InvokeAsync("FulFilmentListForSeach", new object[] {
                        strDealerCode,
                        DealerID,
                        Fromdate,
                        Todate,
                        Status,
                        OrderRef}, this.FulFilmentListForSeachOperationCompleted, userState);
        }
        
        private void OnFulFilmentListForSeachOperationCompleted(object arg) {
            // The handler should check Error and Cancelled before it reads the result.
            if ((this.FulFilmentListForSeachCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulFilmentListForSeachCompletedEvent(this, new FulFilmentListForSeachCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulFilmentListForSeachwithDealerName", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulFilmentListForSeachwithDealerName(string strDealerCode, int DealerID, System.DateTime Fromdate, System.DateTime Todate, int Status, string OrderRef, string DealerName) {
            // The same search as above with DealerName added as a seventh argument; it also takes
            // part in positional ordering.
            object[] results = this.Invoke("FulFilmentListForSeachwithDealerName", new object[] {
                        strDealerCode,
                        DealerID,
                        Fromdate,
                        Todate,
                        Status,
                        OrderRef,
                        DealerName});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void FulFilmentListForSeachwithDealerNameAsync(string strDealerCode, int DealerID, System.DateTime Fromdate, System.DateTime Todate, int Status, string OrderRef, string DealerName) {
            this.FulFilmentListForSeachwithDealerNameAsync(strDealerCode, DealerID, Fromdate, Todate, Status, OrderRef, DealerName, null);
        }
        
        /// <remarks/>
        public void FulFilmentListForSeachwithDealerNameAsync(string strDealerCode, int DealerID, System.DateTime Fromdate, System.DateTime Todate, int Status, string OrderRef, string DealerName, object userState) {
            if ((this.FulFilmentListForSeachwithDealerNameOperationCompleted == null)) {
                this.FulFilmentListForSeachwithDealerNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulFilmentListForSeachwithDealerNameOperationCompleted);
            }
            // DealerName goes last in the request, matching the operation's declared parameter
            // order.
            this.InvokeAsync("FulFilmentListForSeachwithDealerName", new object[] {
                        strDealerCode,
                        DealerID,
                        Fromdate,
                        Todate,
                        Status,
                        OrderRef,
                        DealerName}, this.FulFilmentListForSeachwithDealerNameOperationCompleted, userState);
        }
        
        private void OnFulFilmentListForSeachwithDealerNameOperationCompleted(object arg) {
            // A missing handler means this search result is lost.
            if ((this.FulFilmentListForSeachwithDealerNameCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulFilmentListForSeachwithDealerNameCompletedEvent(this, new FulFilmentListForSeachwithDealerNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulFilmentSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int FulFilmentSave(string strDealerCode, System.Data.DataSet ds) {
            // The returned int is unboxed from element zero, so a nil response throws rather than
            // giving zero.
            object[] results = this.Invoke("FulFilmentSave", new object[] {
                        strDealerCode,
                        ds});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void FulFilmentSaveAsync(string strDealerCode, System.Data.DataSet ds) {
            this.FulFilmentSaveAsync(strDealerCode, ds, null);
        }
        
        /// <remarks/>
        public void FulFilmentSaveAsync(string strDealerCode, System.Data.DataSet ds, object userState) {
            if ((this.FulFilmentSaveOperationCompleted == null)) {
                this.FulFilmentSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulFilmentSaveOperationCompleted);
            }
            // The fulfilment DataSet is sent with this request. Do not change it until
            // FulFilmentSaveCompleted is raised.
            this.InvokeAsync("FulFilmentSave", new object[] {
                        strDealerCode,
                        ds}, this.FulFilmentSaveOperationCompleted, userState);
        }
        
        private void OnFulFilmentSaveOperationCompleted(object arg) {
            // A failed fulfilment save reaches only the subscribers of this event.
            if ((this.FulFilmentSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulFilmentSaveCompletedEvent(this, new FulFilmentSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulFilmentSaleOrderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulFilmentSaleOrderList(string strDealerCode, int FulfilmentOrderID) {
            // A blocking call that returns the sale orders linked to the given FulfilmentOrderID,
            // or null if the service sends none.
            object[] results = this.Invoke("FulFilmentSaleOrderList", new object[] {
                        strDealerCode,
                        FulfilmentOrderID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void FulFilmentSaleOrderListAsync(string strDealerCode, int FulfilmentOrderID) {
            this.FulFilmentSaleOrderListAsync(strDealerCode, FulfilmentOrderID, null);
        }
        
        /// <remarks/>
        public void FulFilmentSaleOrderListAsync(string strDealerCode, int FulfilmentOrderID, object userState) {
            if ((this.FulFilmentSaleOrderListOperationCompleted == null)) {
                this.FulFilmentSaleOrderListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulFilmentSaleOrderListOperationCompleted);
            }
            // Positional arguments: dealer code first, then FulfilmentOrderID.
            this.InvokeAsync("FulFilmentSaleOrderList", new object[] {
                        strDealerCode,
                        FulfilmentOrderID}, this.FulFilmentSaleOrderListOperationCompleted, userState);
        }
        
        private void OnFulFilmentSaleOrderListOperationCompleted(object arg) {
            // Raised on the synchronization context captured when the call started.
            if ((this.FulFilmentSaleOrderListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulFilmentSaleOrderListCompletedEvent(this, new FulFilmentSaleOrderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillTablesList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillTablesList(string strDealerCode, int SelfBillID, System.DateTime cutoffdate) {
            // cutoffdate is serialized as xsd:dateTime, so its DateTimeKind can move the cutoff by
            // the local offset.
            object[] results = this.Invoke("SelfBillTablesList", new object[] {
                        strDealerCode,
                        SelfBillID,
                        cutoffdate});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SelfBillTablesListAsync(string strDealerCode, int SelfBillID, System.DateTime cutoffdate) {
            this.SelfBillTablesListAsync(strDealerCode, SelfBillID, cutoffdate, null);
        }
        
        /// <remarks/>
        public void SelfBillTablesListAsync(string strDealerCode, int SelfBillID, System.DateTime cutoffdate, object userState) {
            if ((this.SelfBillTablesListOperationCompleted == null)) {
                this.SelfBillTablesListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillTablesListOperationCompleted);
            }
            // All three values are serialized by position: dealer code, SelfBillID, then
            // cutoffdate.
            this.InvokeAsync("SelfBillTablesList", new object[] {
                        strDealerCode,
                        SelfBillID,
                        cutoffdate}, this.SelfBillTablesListOperationCompleted, userState);
        }
        
        private void OnSelfBillTablesListOperationCompleted(object arg) {
            // Without a subscriber, the self-billing tables and any error from fetching them are
            // dropped.
            if ((this.SelfBillTablesListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillTablesListCompletedEvent(this, new SelfBillTablesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
#pragma warning restore 1591
