/*
 * Client-side SOAP calls for stock discrepancies, blind stock takes, site number series and
 * reference lookup, each sending its arguments to the web service and handing back what the
 * service returns. Most operations come as a set of four members. A blocking method passes the
 * arguments, in declared order, to Invoke and casts the first returned value. An Async overload
 * without userState forwards null to the overload that takes it. That overload creates its
 * completion callback once, keeps it in a field and passes the call to InvokeAsync, and a private
 * handler wraps the framework's completion data in the operation's own event args and raises its
 * event.
 */
namespace Calritro.View.Common.ws {
    /// <remarks/>
    #pragma warning disable 1591

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Returns as soon as the request is queued. The outcome, including any fault, arrives only
        /// through UpfrontSubsidyClaimReportUpdateCompletedEvent, so subscribe before calling.
        /// userState comes back unchanged in the event args, which lets a handler tell overlapping
        /// calls apart.
        /// </summary>
        public void UpfrontSubsidyClaimReportUpdateAsync(int Status, System.DateTime DateFrom, System.DateTime DateTo, int DepartmentID, int ProductCategoryID, int ServiceProviderID, string strDealerCode, object userState) {
            // The callback field starts out null and is filled on first use. After that the same
            // delegate is reused for every later call of this operation, so each completion is
            // routed to the private handler below.
            if ((this.UpfrontSubsidyClaimReportUpdateOperationCompleted == null)) {
                this.UpfrontSubsidyClaimReportUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpfrontSubsidyClaimReportUpdateOperationCompleted);
            }
            // The array order must match the parameter order of the web method with this name,
            // because the framework pairs entries with parameters by position. Swapping DateFrom
            // and DateTo here would send each date under the other's element name.
            this.InvokeAsync("UpfrontSubsidyClaimReportUpdate", new object[] {
                        Status,
                        DateFrom,
                        DateTo,
                        DepartmentID,
                        ProductCategoryID,
                        ServiceProviderID,
                        strDealerCode}, this.UpfrontSubsidyClaimReportUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished call, on the synchronization context captured when InvokeAsync
        /// started, for example the UI thread of a desktop client.
        /// </summary>
        private void OnUpfrontSubsidyClaimReportUpdateOperationCompleted(object arg) {
            // With no subscriber the completion is dropped without notice, and that includes the
            // Error of a failed call.
            if ((this.UpfrontSubsidyClaimReportUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed on unchanged, so a handler
                // must check Error and Cancelled before trusting the result.
                this.UpfrontSubsidyClaimReportUpdateCompletedEvent(this, new UpfrontSubsidyClaimReportUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteNumberSeriesUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object SiteNumberSeriesUpdate(int WorkstationID, string WorkstationReference, int SiteID, string strDealerCode) {
            // Blocks until the service answers, and a SOAP fault surfaces as a thrown exception
            // rather than as a result. For example, a call with (3, "WS1", 7, code) goes out as
            // the array {3, "WS1", 7, code}, and results[0] holds the deserialized return value.
            object[] results = this.Invoke("SiteNumberSeriesUpdate", new object[] {
                        WorkstationID,
                        WorkstationReference,
                        SiteID,
                        strDealerCode});
            // The declared return type is object, so the caller gets whatever the serializer built
            // from the response element and has to test its runtime type before using it.
            return ((object)(results[0]));
        }

        /// <remarks/>
        public void SiteNumberSeriesUpdateAsync(int WorkstationID, string WorkstationReference, int SiteID, string strDealerCode) {
            // Passing null as userState means the completion args carry no token for this
            // particular call. Callers that start several calls at once should use the overload
            // that takes userState.
            this.SiteNumberSeriesUpdateAsync(WorkstationID, WorkstationReference, SiteID, strDealerCode, null);
        }
        
        public void SiteNumberSeriesUpdateAsync(int WorkstationID, string WorkstationReference, int SiteID, string strDealerCode, object userState) {
            // Lazy creation gives all SiteNumberSeriesUpdate calls one shared callback instead of
            // a new delegate per call.
            if ((this.SiteNumberSeriesUpdateOperationCompleted == null)) {
                this.SiteNumberSeriesUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteNumberSeriesUpdateOperationCompleted);
            }
            // The completion is reported through SiteNumberSeriesUpdateCompletedEvent. The
            // argument order here must stay identical to the blocking method's array above.
            this.InvokeAsync("SiteNumberSeriesUpdate", new object[] {
                        WorkstationID,
                        WorkstationReference,
                        SiteID,
                        strDealerCode}, this.SiteNumberSeriesUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the framework's generic completion data into
        /// SiteNumberSeriesUpdateCompletedEventArgs so subscribers receive the typed result.
        /// </summary>
        private void OnSiteNumberSeriesUpdateOperationCompleted(object arg) {
            // If nobody has subscribed, the outcome of the call is discarded.
            if ((this.SiteNumberSeriesUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteNumberSeriesUpdateCompletedEvent(this, new SiteNumberSeriesUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetNextReference", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetNextReference(int SiteID, int WorkstationID, int ObjectTypeID, string strDealerCode) {
            // SiteID comes before WorkstationID here, the reverse of SiteNumberSeriesUpdate. Each
            // array follows its own method's parameter list, so copying an array between the two
            // would swap the IDs.
            object[] results = this.Invoke("GetNextReference", new object[] {
                        SiteID,
                        WorkstationID,
                        ObjectTypeID,
                        strDealerCode});
            // If the service returns no value, the result is null, because casting null to string
            // does not throw.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void GetNextReferenceAsync(int SiteID, int WorkstationID, int ObjectTypeID, string strDealerCode) {
            // Forwards with a null userState. The result arrives later through
            // GetNextReferenceCompletedEvent, not as a return value.
            this.GetNextReferenceAsync(SiteID, WorkstationID, ObjectTypeID, strDealerCode, null);
        }
        
        public void GetNextReferenceAsync(int SiteID, int WorkstationID, int ObjectTypeID, string strDealerCode, object userState) {
            // Filled once, so each later GetNextReferenceAsync call reuses the same callback.
            if ((this.GetNextReferenceOperationCompleted == null)) {
                this.GetNextReferenceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetNextReferenceOperationCompleted);
            }
            // Same four values in the same order as the blocking GetNextReference call.
            this.InvokeAsync("GetNextReference", new object[] {
                        SiteID,
                        WorkstationID,
                        ObjectTypeID,
                        strDealerCode}, this.GetNextReferenceOperationCompleted, userState);
        }
        
        private void OnGetNextReferenceOperationCompleted(object arg) {
            if ((this.GetNextReferenceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args wrap the returned reference string together with any error or
                // cancellation.
                this.GetNextReferenceCompletedEvent(this, new GetNextReferenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockDiscrepancyDetailListInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockDiscrepancyDetailListInfo(int StockDiscrepancyID, bool IsResolved, string strDealerCode) {
            // The DataSet is rebuilt on this side from the response XML. Edits made to it stay
            // local unless they are sent back through a call such as StockDiscrepancySave.
            object[] results = this.Invoke("StockDiscrepancyDetailListInfo", new object[] {
                        StockDiscrepancyID,
                        IsResolved,
                        strDealerCode});
            // A missing result gives null, so callers should test for it before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockDiscrepancyDetailListInfoAsync(int StockDiscrepancyID, bool IsResolved, string strDealerCode) {
            // Same as the blocking form, but the DataSet arrives in
            // StockDiscrepancyDetailListInfoCompletedEvent.
            this.StockDiscrepancyDetailListInfoAsync(StockDiscrepancyID, IsResolved, strDealerCode, null);
        }
        
        public void StockDiscrepancyDetailListInfoAsync(int StockDiscrepancyID, bool IsResolved, string strDealerCode, object userState) {
            if ((this.StockDiscrepancyDetailListInfoOperationCompleted == null)) {
                this.StockDiscrepancyDetailListInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockDiscrepancyDetailListInfoOperationCompleted);
            }
            // IsResolved travels as an XML boolean in the second position, between the discrepancy
            // ID and the dealer code.
            this.InvokeAsync("StockDiscrepancyDetailListInfo", new object[] {
                        StockDiscrepancyID,
                        IsResolved,
                        strDealerCode}, this.StockDiscrepancyDetailListInfoOperationCompleted, userState);
        }
        
        private void OnStockDiscrepancyDetailListInfoOperationCompleted(object arg) {
            if ((this.StockDiscrepancyDetailListInfoCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised on the captured context, so a handler there can bind the returned DataSet
                // to controls directly.
                this.StockDiscrepancyDetailListInfoCompletedEvent(this, new StockDiscrepancyDetailListInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockDiscrepancySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockDiscrepancySave(System.Data.DataSet dsHeader, System.Data.DataSet dsDetail, string strDealerCode) {
            // Each DataSet is written into the request with its schema as a diffgram, so row
            // states such as added or modified reach the service. Calling AcceptChanges before
            // sending marks every row unchanged. The header set goes first and the detail set
            // second.
            object[] results = this.Invoke("StockDiscrepancySave", new object[] {
                        dsHeader,
                        dsDetail,
                        strDealerCode});
            // The service answers with a DataSet, which is cast here and is null if nothing came
            // back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockDiscrepancySaveAsync(System.Data.DataSet dsHeader, System.Data.DataSet dsDetail, string strDealerCode) {
            // Forwards with a null userState to the overload below.
            this.StockDiscrepancySaveAsync(dsHeader, dsDetail, strDealerCode, null);
        }
        
        public void StockDiscrepancySaveAsync(System.Data.DataSet dsHeader, System.Data.DataSet dsDetail, string strDealerCode, object userState) {
            if ((this.StockDiscrepancySaveOperationCompleted == null)) {
                this.StockDiscrepancySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockDiscrepancySaveOperationCompleted);
            }
            // dsHeader and dsDetail are serialized when the request is sent, not when it is
            // queued. Changing them right after this call can therefore change what is sent.
            this.InvokeAsync("StockDiscrepancySave", new object[] {
                        dsHeader,
                        dsDetail,
                        strDealerCode}, this.StockDiscrepancySaveOperationCompleted, userState);
        }
        
        private void OnStockDiscrepancySaveOperationCompleted(object arg) {
            // This operation's event is StockDiscrepancySaveCompleted, without the Event suffix
            // used by the operations above, so subscribers must attach to that name.
            if ((this.StockDiscrepancySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockDiscrepancySaveCompleted(this, new StockDiscrepancySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveTrackableItemsForDiscrepancy", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveTrackableItemsForDiscrepancy(System.Data.DataSet DsItem, System.Data.DataSet DsNumber, System.Data.DataSet DsInventory, string strDealerCode) {
            // Three DataSets go out in the fixed order item, number, inventory, followed by the
            // dealer code. Reordering them would put each set under another parameter's element.
            object[] results = this.Invoke("SaveTrackableItemsForDiscrepancy", new object[] {
                        DsItem,
                        DsNumber,
                        DsInventory,
                        strDealerCode});
            // Cast of the single returned DataSet, which is null if the service sent none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveTrackableItemsForDiscrepancyAsync(System.Data.DataSet DsItem, System.Data.DataSet DsNumber, System.Data.DataSet DsInventory, string strDealerCode) {
            // Non-blocking form with no userState.
            this.SaveTrackableItemsForDiscrepancyAsync(DsItem, DsNumber, DsInventory, strDealerCode, null);
        }
        
        public void SaveTrackableItemsForDiscrepancyAsync(System.Data.DataSet DsItem, System.Data.DataSet DsNumber, System.Data.DataSet DsInventory, string strDealerCode, object userState) {
            if ((this.SaveTrackableItemsForDiscrepancyOperationCompleted == null)) {
                this.SaveTrackableItemsForDiscrepancyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveTrackableItemsForDiscrepancyOperationCompleted);
            }
            // Same order as the blocking call, ending with the dealer code.
            this.InvokeAsync("SaveTrackableItemsForDiscrepancy", new object[] {
                        DsItem,
                        DsNumber,
                        DsInventory,
                        strDealerCode}, this.SaveTrackableItemsForDiscrepancyOperationCompleted, userState);
        }
        
        private void OnSaveTrackableItemsForDiscrepancyOperationCompleted(object arg) {
            if ((this.SaveTrackableItemsForDiscrepancyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the completion to SaveTrackableItemsForDiscrepancyCompleted subscribers
                // only when at least one is attached.
                this.SaveTrackableItemsForDiscrepancyCompleted(this, new SaveTrackableItemsForDiscrepancyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolve", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolve(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, string strDealerCode) {
            // Sends the discrepancy set first and the inventory set second, and blocks until the
            // service returns its DataSet or a fault is thrown.
            object[] results = this.Invoke("DiscrepancyResolve", new object[] {
                        dsDiscrepancy,
                        dsInventory,
                        strDealerCode});
            // Returned DataSet, or null if the response carries none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DiscrepancyResolveAsync(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, string strDealerCode) {
            // Delegates to the userState overload with null.
            this.DiscrepancyResolveAsync(dsDiscrepancy, dsInventory, strDealerCode, null);
        }
        
        public void DiscrepancyResolveAsync(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, string strDealerCode, object userState) {
            if ((this.DiscrepancyResolveOperationCompleted == null)) {
                this.DiscrepancyResolveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolveOperationCompleted);
            }
            // Queued call that mirrors DiscrepancyResolve; its result arrives in
            // DiscrepancyResolveCompleted.
            this.InvokeAsync("DiscrepancyResolve", new object[] {
                        dsDiscrepancy,
                        dsInventory,
                        strDealerCode}, this.DiscrepancyResolveOperationCompleted, userState);
        }
        
        private void OnDiscrepancyResolveOperationCompleted(object arg) {
            if ((this.DiscrepancyResolveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data for DiscrepancyResolveCompleted subscribers.
                this.DiscrepancyResolveCompleted(this, new DiscrepancyResolveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolveWithTrackableItem", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolveWithTrackableItem(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, System.Data.DataSet dsDiscrepancyDtl, System.Data.DataSet dsTrackableItem, string strDealerCode) {
            // The five-argument variant sends discrepancy, inventory, discrepancy detail and
            // trackable item sets in that order, then the dealer code.
            object[] results = this.Invoke("DiscrepancyResolveWithTrackableItem", new object[] {
                        dsDiscrepancy,
                        dsInventory,
                        dsDiscrepancyDtl,
                        dsTrackableItem,
                        strDealerCode});
            // Cast of the first result element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DiscrepancyResolveWithTrackableItemAsync(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, System.Data.DataSet dsDiscrepancyDtl, System.Data.DataSet dsTrackableItem, string strDealerCode) {
            // Null userState form of the five-argument variant.
            this.DiscrepancyResolveWithTrackableItemAsync(dsDiscrepancy, dsInventory, dsDiscrepancyDtl, dsTrackableItem, strDealerCode, null);
        }
        
        public void DiscrepancyResolveWithTrackableItemAsync(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, System.Data.DataSet dsDiscrepancyDtl, System.Data.DataSet dsTrackableItem, string strDealerCode, object userState) {
            if ((this.DiscrepancyResolveWithTrackableItemOperationCompleted == null)) {
                this.DiscrepancyResolveWithTrackableItemOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolveWithTrackableItemOperationCompleted);
            }
            // The name passed here selects the five-argument web method, so five values must
            // follow.
            this.InvokeAsync("DiscrepancyResolveWithTrackableItem", new object[] {
                        dsDiscrepancy,
                        dsInventory,
                        dsDiscrepancyDtl,
                        dsTrackableItem,
                        strDealerCode}, this.DiscrepancyResolveWithTrackableItemOperationCompleted, userState);
        }
        
        private void OnDiscrepancyResolveWithTrackableItemOperationCompleted(object arg) {
            if ((this.DiscrepancyResolveWithTrackableItemCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised for the five-argument variant only; the six-argument variant uses its own
                // event.
                this.DiscrepancyResolveWithTrackableItemCompleted(this, new DiscrepancyResolveWithTrackableItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="DiscrepancyResolveWithTrackableItem1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolveWithInventoryAudit", RequestElementName="DiscrepancyResolveWithInventoryAudit", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DiscrepancyResolveWithInventoryAuditResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("DiscrepancyResolveWithInventoryAuditResult")]
        public System.Data.DataSet DiscrepancyResolveWithTrackableItem(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, System.Data.DataSet dsDiscrepancyDtl, System.Data.DataSet dsTrackableItem, string strDealerCode) {
            // Invoke receives the message name DiscrepancyResolveWithTrackableItem1 from the
            // WebMethod attribute, which is how the framework tells this overload apart from the
            // five-argument one. On the wire, the request element and SOAP action are
            // DiscrepancyResolveWithInventoryAudit. dsInventoryAudit sits third, between
            // dsInventory and dsDiscrepancyDtl.
            object[] results = this.Invoke("DiscrepancyResolveWithTrackableItem1", new object[] {
                        dsDiscrepancy,
                        dsInventory,
                        dsInventoryAudit,
                        dsDiscrepancyDtl,
                        dsTrackableItem,
                        strDealerCode});
            // The result is read from the element named DiscrepancyResolveWithInventoryAuditResult
            // and cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DiscrepancyResolveWithTrackableItem1Async(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, System.Data.DataSet dsDiscrepancyDtl, System.Data.DataSet dsTrackableItem, string strDealerCode) {
            // The 1 in the name keeps this method's callback field and event separate from those
            // of the five-argument variant.
            this.DiscrepancyResolveWithTrackableItem1Async(dsDiscrepancy, dsInventory, dsInventoryAudit, dsDiscrepancyDtl, dsTrackableItem, strDealerCode, null);
        }
        
        public void DiscrepancyResolveWithTrackableItem1Async(System.Data.DataSet dsDiscrepancy, System.Data.DataSet dsInventory, System.Data.DataSet dsInventoryAudit, System.Data.DataSet dsDiscrepancyDtl, System.Data.DataSet dsTrackableItem, string strDealerCode, object userState) {
            if ((this.DiscrepancyResolveWithTrackableItem1OperationCompleted == null)) {
                this.DiscrepancyResolveWithTrackableItem1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolveWithTrackableItem1OperationCompleted);
            }
            // This must use the message name, not the method name.
            // DiscrepancyResolveWithTrackableItem would select the five-parameter web method,
            // which does not match these six values.
            this.InvokeAsync("DiscrepancyResolveWithTrackableItem1", new object[] {
                        dsDiscrepancy,
                        dsInventory,
                        dsInventoryAudit,
                        dsDiscrepancyDtl,
                        dsTrackableItem,
                        strDealerCode}, this.DiscrepancyResolveWithTrackableItem1OperationCompleted, userState);
        }
        
        private void OnDiscrepancyResolveWithTrackableItem1OperationCompleted(object arg) {
            if ((this.DiscrepancyResolveWithTrackableItem1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Typed completion for the six-argument variant, raised through
                // DiscrepancyResolveWithTrackableItem1Completed.
                this.DiscrepancyResolveWithTrackableItem1Completed(this, new DiscrepancyResolveWithTrackableItem1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeListForBindStockTake", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeListForBindStockTake(int iStockTakeID, string strDealerCode) {
            // Sends the stock take ID and dealer code and blocks until the DataSet comes back.
            object[] results = this.Invoke("StockTakeListForBindStockTake", new object[] {
                        iStockTakeID,
                        strDealerCode});
            // Null if the service returns no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockTakeListForBindStockTakeAsync(int iStockTakeID, string strDealerCode) {
            // Forwards with a null userState.
            this.StockTakeListForBindStockTakeAsync(iStockTakeID, strDealerCode, null);
        }
        
        public void StockTakeListForBindStockTakeAsync(int iStockTakeID, string strDealerCode, object userState) {
            if ((this.StockTakeListForBindStockTakeOperationCompleted == null)) {
                this.StockTakeListForBindStockTakeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeListForBindStockTakeOperationCompleted);
            }
            // Same two values in the same order as the blocking call.
            this.InvokeAsync("StockTakeListForBindStockTake", new object[] {
                        iStockTakeID,
                        strDealerCode}, this.StockTakeListForBindStockTakeOperationCompleted, userState);
        }
        
        private void OnStockTakeListForBindStockTakeOperationCompleted(object arg) {
            if ((this.StockTakeListForBindStockTakeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the result to StockTakeListForBindStockTakeCompleted subscribers.
                this.StockTakeListForBindStockTakeCompleted(this, new StockTakeListForBindStockTakeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveBlindStockTake", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveBlindStockTake(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is sent as a diffgram with its row states. Rows already accepted locally
            // look unchanged to the service.
            object[] results = this.Invoke("SaveBlindStockTake", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returned DataSet from the save, cast from the first result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveBlindStockTakeAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Non-blocking form with a null userState.
            this.SaveBlindStockTakeAsync(dsChanges, strDealerCode, null);
        }
        
        public void SaveBlindStockTakeAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveBlindStockTakeOperationCompleted == null)) {
                this.SaveBlindStockTakeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveBlindStockTakeOperationCompleted);
            }
            // dsChanges is read at send time, so it should not be edited until the completion
            // event fires.
            this.InvokeAsync("SaveBlindStockTake", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveBlindStockTakeOperationCompleted, userState);
        }
        
        private void OnSaveBlindStockTakeOperationCompleted(object arg) {
            if ((this.SaveBlindStockTakeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised through SaveBlindStockTakeCompleted.
                this.SaveBlindStockTakeCompleted(this, new SaveBlindStockTakeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BlindStockTakeSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BlindStockTakeSearch(int iSiteID, System.DateTime StartDate, System.DateTime EndSate, int iStockTakeStatusID, bool pendingTag, string strDealerCode) {
            // In this wrapped style, parameter names double as request element names. Renaming
            // EndSate, pendingTag or any other parameter here changes the XML the service
            // receives.
            object[] results = this.Invoke("BlindStockTakeSearch", new object[] {
                        iSiteID,
                        StartDate,
                        EndSate,
                        iStockTakeStatusID,
                        pendingTag,
                        strDealerCode});
            // Search results as a DataSet, or null if none is returned.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BlindStockTakeSearchAsync(int iSiteID, System.DateTime StartDate, System.DateTime EndSate, int iStockTakeStatusID, bool pendingTag, string strDealerCode) {
            // Forwards all six search values with a null userState.
            this.BlindStockTakeSearchAsync(iSiteID, StartDate, EndSate, iStockTakeStatusID, pendingTag, strDealerCode, null);
        }
        
        public void BlindStockTakeSearchAsync(int iSiteID, System.DateTime StartDate, System.DateTime EndSate, int iStockTakeStatusID, bool pendingTag, string strDealerCode, object userState) {
            if ((this.BlindStockTakeSearchOperationCompleted == null)) {
                this.BlindStockTakeSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBlindStockTakeSearchOperationCompleted);
            }
            // Same six values in the same order, with the dates as the second and third entries.
            this.InvokeAsync("BlindStockTakeSearch", new object[] {
                        iSiteID,
                        StartDate,
                        EndSate,
                        iStockTakeStatusID,
                        pendingTag,
                        strDealerCode}, this.BlindStockTakeSearchOperationCompleted, userState);
        }
        
        private void OnBlindStockTakeSearchOperationCompleted(object arg) {
            if ((this.BlindStockTakeSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the search result to BlindStockTakeSearchCompleted subscribers.
                this.BlindStockTakeSearchCompleted(this, new BlindStockTakeSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompleteBlindStockTake", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompleteBlindStockTake(int iStockTakeID, int iLogedInEployeeID, string strDealerCode) {
            // iLogedInEployeeID is also the element name sent to the service, so its spelling must
            // stay as the service expects.
            object[] results = this.Invoke("CompleteBlindStockTake", new object[] {
                        iStockTakeID,
                        iLogedInEployeeID,
                        strDealerCode});
            // Cast of the DataSet returned after completion.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CompleteBlindStockTakeAsync(int iStockTakeID, int iLogedInEployeeID, string strDealerCode) {
            // Null userState form.
            this.CompleteBlindStockTakeAsync(iStockTakeID, iLogedInEployeeID, strDealerCode, null);
        }
        
        public void CompleteBlindStockTakeAsync(int iStockTakeID, int iLogedInEployeeID, string strDealerCode, object userState) {
            if ((this.CompleteBlindStockTakeOperationCompleted == null)) {
                this.CompleteBlindStockTakeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCompleteBlindStockTakeOperationCompleted);
            }
            // The stock take ID goes first, then the employee ID, then the dealer code.
            this.InvokeAsync("CompleteBlindStockTake", new object[] {
                        iStockTakeID,
                        iLogedInEployeeID,
                        strDealerCode}, this.CompleteBlindStockTakeOperationCompleted, userState);
        }
        
        private void OnCompleteBlindStockTakeOperationCompleted(object arg) {
            if ((this.CompleteBlindStockTakeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised through CompleteBlindStockTakeCompleted on the captured context.
                this.CompleteBlindStockTakeCompleted(this, new CompleteBlindStockTakeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GenerateDiscrepancies", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GenerateDiscrepancies(string sNontackableDetailIDs, string sTrackableItemIDs, int iStockTakeID, int iLogedInEployeeID, string strDealerCode) {
            // sNontackableDetailIDs and sTrackableItemIDs go out as plain strings, and their inner
            // format is not checked on this side. The stock take and employee IDs follow, then the
            // dealer code.
            object[] results = this.Invoke("GenerateDiscrepancies", new object[] {
                        sNontackableDetailIDs,
                        sTrackableItemIDs,
                        iStockTakeID,
                        iLogedInEployeeID,
                        strDealerCode});
            // Null if the service returns no DataSet; otherwise the DataSet built from the
            // response.
            return ((System.Data.DataSet)(results[0]));
        }
    }

    #pragma warning restore 1591
}
