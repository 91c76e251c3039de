/*
 * Client-side calls to the wsMain SOAP service for trackable-number lookups, edits and GRN
 * validation, plus upfront-subsidy claim reporting, added to the partial wsMain class that derives
 * from SoapHttpClientProtocol. Each operation has a blocking method that packs its arguments into
 * an object array in declared order, calls Invoke, and casts the first element of the returned
 * array to the declared type. Most operations also have a pair of Async methods: the shorter one
 * forwards with a null userState, and the longer one creates a SendOrPostCallback on first use,
 * stores it in a field and hands it to InvokeAsync. When the call finishes, that callback wraps
 * the InvokeCompletedEventArgs in an operation-specific args object and calls the matching handler
 * field, if one is set, so results and errors arrive through the handler rather than as a return
 * value or exception.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion callback for TrackableNumberList1Async, null until the first async call of
        /// that operation and then reused by every later one, so a single delegate instance serves
        /// all pending requests of the operation.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberList1OperationCompleted;
        
        /// <summary>
        /// Callback reused by every TrackableNumberListForNoAsync call once created; it routes
        /// completion to OnTrackableNumberListForNoOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberListForNoOperationCompleted;
        
        /// <summary>
        /// Lazily created callback for ListTrackableNumberforEditAsync, shared by all its pending
        /// calls.
        /// </summary>
        private System.Threading.SendOrPostCallback ListTrackableNumberforEditOperationCompleted;
        
        /// <summary>
        /// Lazily created callback for TrackableNumberEditAsync; it stays null until the first
        /// async edit is started.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberEditOperationCompleted;
        
        /// <summary>
        /// Callback shared by CheckTrackableNumberAsync calls, set on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback CheckTrackableNumberOperationCompleted;
        
        /// <summary>
        /// Callback shared by IsTrackableNumberExistAsync calls, set on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback IsTrackableNumberExistOperationCompleted;
        
        /// <summary>
        /// Callback for the DataSet form of the GRN file-import validation, used only by
        /// TrackableNumberValidationForGRNFileImportAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberValidationForGRNFileImportOperationCompleted;
        
        /// <summary>
        /// Callback for the byte-array form of the GRN file-import validation, kept apart from the
        /// DataSet form so each completion is wrapped in its own args type.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberValidationForGRNFileImport1OperationCompleted;
        
        /// <summary>
        /// Callback for the validate-and-save GRN import, whose completion also carries the
        /// server's error string.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberValidationForGRNFileImportWithSaveOperationCompleted;
        
        /// <summary>
        /// Callback shared by TrackableNumberValidationForGRNAsync calls, set on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableNumberValidationForGRNOperationCompleted;
        
        /// <summary>
        /// Callback shared by ListTrackableNumberForSaleOrderAsync calls, set on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback ListTrackableNumberForSaleOrderOperationCompleted;
        
        /// <summary>
        /// Callback shared by UpfrontSubsidyClaimReportListAsync calls, set on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback UpfrontSubsidyClaimReportListOperationCompleted;
        /// <summary>
        /// Handler called by OnTrackableNumberList1OperationCompleted; while it is null, finished
        /// calls of that operation are not reported anywhere.
        /// </summary>
        private TrackableNumberList1CompletedEventHandler trackableNumberList1Completed;
        /// <summary>
        /// Handler receiving TrackableNumberListForNo results; it must be set before the call
        /// finishes, because it is read only at completion time.
        /// </summary>
        private TrackableNumberListForNoCompletedEventHandler trackableNumberListForNoCompleted;
        /// <summary>
        /// Handler receiving ListTrackableNumberforEdit results, read at completion time.
        /// </summary>
        private ListTrackableNumberforEditCompletedEventHandler listTrackableNumberforEditCompleted;
        /// <summary>
        /// Handler receiving the boolean outcome of TrackableNumberEdit, read at completion time.
        /// </summary>
        private TrackableNumberEditCompletedEventHandler trackableNumberEditCompleted;
        /// <summary>
        /// Handler receiving CheckTrackableNumber results, read at completion time.
        /// </summary>
        private CheckTrackableNumberCompletedEventHandler checkTrackableNumberCompleted;
        /// <summary>
        /// Handler receiving the string answer of IsTrackableNumberExist, read at completion time.
        /// </summary>
        private IsTrackableNumberExistCompletedEventHandler isTrackableNumberExistCompleted;
        /// <summary>
        /// Handler for the DataSet form of GRN file-import validation.
        /// </summary>
        private TrackableNumberValidationForGRNFileImportCompletedEventHandler trackableNumberValidationForGRNFileImportCompleted;
        /// <summary>
        /// Handler for the byte-array form of GRN file-import validation.
        /// </summary>
        private TrackableNumberValidationForGRNFileImport1CompletedEventHandler trackableNumberValidationForGRNFileImport1Completed;
        /// <summary>
        /// Handler for the validate-and-save GRN import; its args are built from the full Results
        /// array, so the returned error string travels with it.
        /// </summary>
        private TrackableNumberValidationForGRNFileImportWithSaveCompletedEventHandler trackableNumberValidationForGRNFileImportWithSaveCompleted;
        /// <summary>
        /// Handler receiving the string answer of TrackableNumberValidationForGRN.
        /// </summary>
        private TrackableNumberValidationForGRNCompletedEventHandler trackableNumberValidationForGRNCompleted;
        /// <summary>
        /// Handler receiving ListTrackableNumberForSaleOrder results.
        /// </summary>
        private ListTrackableNumberForSaleOrderCompletedEventHandler listTrackableNumberForSaleOrderCompleted;
        /// <summary>
        /// Handler receiving UpfrontSubsidyClaimReportList results.
        /// </summary>
        private UpfrontSubsidyClaimReportListCompletedEventHandler upfrontSubsidyClaimReportListCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForEdit", RequestElementName="TrackableItemListForEdit", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableItemListForEditResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableItemListForEditResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableNumberList1")]
        public System.Data.DataSet TrackableNumberList(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, int TrackableItemID, string strDealerCode) {
            // Invoke is given TrackableNumberList1, the name set as MessageName in
            // WebMethodAttribute, while the request goes on the wire as TrackableItemListForEdit
            // according to the SoapDocumentMethod attribute; the array is matched to the declared
            // parameters by position, so its order must follow the signature.
            object[] results = this.Invoke("TrackableNumberList1", new object[] {
                        iSiteID,
                        iLocationID,
                        iProductID,
                        iItemStatusID,
                        TrackableItemID,
                        strDealerCode});
            // The first element of the returned array holds the return value; a missing DataSet
            // comes back as null, and a SOAP fault is raised by Invoke before this cast is
            // reached.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberList1Async(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, int TrackableItemID, string strDealerCode) {
            // Passing a null userState means every completion of this overload carries the same
            // UserState, so callers cannot tell overlapping calls apart by it.
            this.TrackableNumberList1Async(iSiteID, iLocationID, iProductID, iItemStatusID, TrackableItemID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberList1Async(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, int TrackableItemID, string strDealerCode, object userState) {
            // The callback is built only once; later calls find it set and reuse it.
            if ((this.TrackableNumberList1OperationCompleted == null)) {
                // The delegate targets this instance's completion method, so results are routed
                // back through this proxy object.
                this.TrackableNumberList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberList1OperationCompleted);
            }
            // InvokeAsync returns at once with no value; the result, an exception or a
            // cancellation is delivered later to the stored callback together with userState.
            this.InvokeAsync("TrackableNumberList1", new object[] {
                        iSiteID,
                        iLocationID,
                        iProductID,
                        iItemStatusID,
                        TrackableItemID,
                        strDealerCode}, this.TrackableNumberList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous call finishes; arg is the completion object from the SOAP
        /// protocol, cast to InvokeCompletedEventArgs so its Results, Error, Cancelled and
        /// UserState can be copied into the typed args.
        /// </summary>
        private void OnTrackableNumberList1OperationCompleted(object arg) {
            // With no handler set the outcome is discarded, including any Error.
            if ((this.trackableNumberList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw Results array is passed on unchanged, so the typed args read the DataSet
                // from its first element.
                this.trackableNumberList1Completed(this, new TrackableNumberList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberListForNo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableNumberListForNo(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, string TrackableNo, int TrackableFormatID, string strDealerCode) {
            // TrackableNo and TrackableFormatID sit between the status and dealer code, which is
            // the order the service expects for this message.
            object[] results = this.Invoke("TrackableNumberListForNo", new object[] {
                        iSiteID,
                        iLocationID,
                        iProductID,
                        iItemStatusID,
                        TrackableNo,
                        TrackableFormatID,
                        strDealerCode});
            // Cast of the returned DataSet; null passes through unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberListForNoAsync(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, string TrackableNo, int TrackableFormatID, string strDealerCode) {
            // Same request as the blocking form, delivered to the handler instead of returned.
            this.TrackableNumberListForNoAsync(iSiteID, iLocationID, iProductID, iItemStatusID, TrackableNo, TrackableFormatID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberListForNoAsync(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, string TrackableNo, int TrackableFormatID, string strDealerCode, object userState) {
            // First async call of this operation creates the shared callback.
            if ((this.TrackableNumberListForNoOperationCompleted == null)) {
                this.TrackableNumberListForNoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberListForNoOperationCompleted);
            }
            // Argument order here must match the blocking call, since both go through the same
            // message description.
            this.InvokeAsync("TrackableNumberListForNo", new object[] {
                        iSiteID,
                        iLocationID,
                        iProductID,
                        iItemStatusID,
                        TrackableNo,
                        TrackableFormatID,
                        strDealerCode}, this.TrackableNumberListForNoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for TrackableNumberListForNoAsync, mirroring the other handlers in this
        /// class.
        /// </summary>
        private void OnTrackableNumberListForNoOperationCompleted(object arg) {
            // Reads the handler at completion time, so a handler attached after the call started
            // is still called.
            if ((this.trackableNumberListForNoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object keeps the Error instead of throwing it, so the handler has to
                // check Error before reading the result.
                this.trackableNumberListForNoCompleted(this, new TrackableNumberListForNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListTrackableNumberforEdit", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListTrackableNumberforEdit(int iTrackableNoID, string strDealerCode) {
            // Only the record id and dealer code are sent; the server chooses which trackable
            // number to return by iTrackableNoID.
            object[] results = this.Invoke("ListTrackableNumberforEdit", new object[] {
                        iTrackableNoID,
                        strDealerCode});
            // Returns the DataSet from the first element of the response array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListTrackableNumberforEditAsync(int iTrackableNoID, string strDealerCode) {
            // Forwards with null userState.
            this.ListTrackableNumberforEditAsync(iTrackableNoID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListTrackableNumberforEditAsync(int iTrackableNoID, string strDealerCode, object userState) {
            // Lazy creation keeps one callback per operation rather than one per call.
            if ((this.ListTrackableNumberforEditOperationCompleted == null)) {
                this.ListTrackableNumberforEditOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListTrackableNumberforEditOperationCompleted);
            }
            // Results are posted back through ListTrackableNumberforEditOperationCompleted when
            // the call ends.
            this.InvokeAsync("ListTrackableNumberforEdit", new object[] {
                        iTrackableNoID,
                        strDealerCode}, this.ListTrackableNumberforEditOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for ListTrackableNumberforEditAsync.
        /// </summary>
        private void OnListTrackableNumberforEditOperationCompleted(object arg) {
            if ((this.listTrackableNumberforEditCompleted != null)) {
                // The cast assumes arg is always the InvokeCompletedEventArgs supplied by
                // InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.listTrackableNumberforEditCompleted(this, new ListTrackableNumberforEditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberEdit", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool TrackableNumberEdit(System.Data.DataSet dsChanges, string strDealerCode) {
            // The whole DataSet is serialized into the request, so its size drives the size of the
            // SOAP message.
            object[] results = this.Invoke("TrackableNumberEdit", new object[] {
                        dsChanges,
                        strDealerCode});
            // The bool returned by the server is unboxed from the first element of the response
            // array.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberEditAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with null userState; the boolean outcome arrives through the handler.
            this.TrackableNumberEditAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberEditAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the edit callback on the first asynchronous edit.
            if ((this.TrackableNumberEditOperationCompleted == null)) {
                this.TrackableNumberEditOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberEditOperationCompleted);
            }
            // The DataSet is sent as it stands when InvokeAsync is called.
            this.InvokeAsync("TrackableNumberEdit", new object[] {
                        dsChanges,
                        strDealerCode}, this.TrackableNumberEditOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for TrackableNumberEditAsync.
        /// </summary>
        private void OnTrackableNumberEditOperationCompleted(object arg) {
            if ((this.trackableNumberEditCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler gets the boolean result through the typed args, built from the raw
                // Results.
                this.trackableNumberEditCompleted(this, new TrackableNumberEditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckTrackableNumber", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CheckTrackableNumber(string TrackableNo, int TrackableFormatID, string strDealerCode) {
            // Sends the number text, its format id and the dealer code, in that order, and returns
            // whatever DataSet the server produces for them.
            object[] results = this.Invoke("CheckTrackableNumber", new object[] {
                        TrackableNo,
                        TrackableFormatID,
                        strDealerCode});
            // Returns the first element of the response array cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CheckTrackableNumberAsync(string TrackableNo, int TrackableFormatID, string strDealerCode) {
            // Forwards with null userState.
            this.CheckTrackableNumberAsync(TrackableNo, TrackableFormatID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CheckTrackableNumberAsync(string TrackableNo, int TrackableFormatID, string strDealerCode, object userState) {
            // First asynchronous check creates the shared callback.
            if ((this.CheckTrackableNumberOperationCompleted == null)) {
                this.CheckTrackableNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckTrackableNumberOperationCompleted);
            }
            // userState is handed back unchanged in the completion args and can be used to match a
            // reply to its request.
            this.InvokeAsync("CheckTrackableNumber", new object[] {
                        TrackableNo,
                        TrackableFormatID,
                        strDealerCode}, this.CheckTrackableNumberOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for CheckTrackableNumberAsync.
        /// </summary>
        private void OnCheckTrackableNumberOperationCompleted(object arg) {
            if ((this.checkTrackableNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled is copied through, so the handler can see that the call was cancelled
                // rather than completed.
                this.checkTrackableNumberCompleted(this, new CheckTrackableNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/IsTrackableNumberExist", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string IsTrackableNumberExist(string sTrackableNumber, string strDealerCode) {
            // The answer comes back as a string, not a bool, so callers must interpret its text
            // themselves.
            object[] results = this.Invoke("IsTrackableNumberExist", new object[] {
                        sTrackableNumber,
                        strDealerCode});
            // The string is cast from the first element of the response array and may be null.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void IsTrackableNumberExistAsync(string sTrackableNumber, string strDealerCode) {
            // Forwards with null userState.
            this.IsTrackableNumberExistAsync(sTrackableNumber, strDealerCode, null);
        }
        
        /// <remarks/>
        public void IsTrackableNumberExistAsync(string sTrackableNumber, string strDealerCode, object userState) {
            // First async existence check creates the shared callback.
            if ((this.IsTrackableNumberExistOperationCompleted == null)) {
                this.IsTrackableNumberExistOperationCompleted = new System.Threading.SendOrPostCallback(this.OnIsTrackableNumberExistOperationCompleted);
            }
            // The number and dealer code are serialized in the same order as in the blocking call.
            this.InvokeAsync("IsTrackableNumberExist", new object[] {
                        sTrackableNumber,
                        strDealerCode}, this.IsTrackableNumberExistOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for IsTrackableNumberExistAsync.
        /// </summary>
        private void OnIsTrackableNumberExistOperationCompleted(object arg) {
            if ((this.isTrackableNumberExistCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args wrap the raw Results array, from which the string answer is read.
                this.isTrackableNumberExistCompleted(this, new IsTrackableNumberExistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberValidationForGRNFileImport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableNumberValidationForGRNFileImport(System.Data.DataSet dstrackableDetails, string strDealerCode) {
            // This overload sends a DataSet; the request and response use the default element
            // names from the method name.
            object[] results = this.Invoke("TrackableNumberValidationForGRNFileImport", new object[] {
                        dstrackableDetails,
                        strDealerCode});
            // The validated DataSet returned by the server is taken from the first element of the
            // response array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNFileImportAsync(System.Data.DataSet dstrackableDetails, string strDealerCode) {
            // Forwards with null userState.
            this.TrackableNumberValidationForGRNFileImportAsync(dstrackableDetails, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNFileImportAsync(System.Data.DataSet dstrackableDetails, string strDealerCode, object userState) {
            // Callback for the DataSet import form, created on first use.
            if ((this.TrackableNumberValidationForGRNFileImportOperationCompleted == null)) {
                this.TrackableNumberValidationForGRNFileImportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberValidationForGRNFileImportOperationCompleted);
            }
            // Uses the message name TrackableNumberValidationForGRNFileImport, which is distinct
            // from the byte-array form's name.
            this.InvokeAsync("TrackableNumberValidationForGRNFileImport", new object[] {
                        dstrackableDetails,
                        strDealerCode}, this.TrackableNumberValidationForGRNFileImportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the DataSet import form.
        /// </summary>
        private void OnTrackableNumberValidationForGRNFileImportOperationCompleted(object arg) {
            if ((this.trackableNumberValidationForGRNFileImportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome in the DataSet-form args type.
                this.trackableNumberValidationForGRNFileImportCompleted(this, new TrackableNumberValidationForGRNFileImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberValidationForGRNFileImport" +
            "01", RequestElementName="TrackableNumberValidationForGRNFileImport01", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableNumberValidationForGRNFileImport01Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableNumberValidationForGRNFileImport01Result", DataType="base64Binary")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableNumberValidationForGRNFileImport1")]
        public byte[] TrackableNumberValidationForGRNFileImport([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] 
        byte[] Byds, string strDealerCode) {
            // TrackableNumberValidationForGRNFileImport1 is the MessageName that separates this
            // byte-array overload from the DataSet overload sharing the same C# name; on the wire
            // the request is TrackableNumberValidationForGRNFileImport01, and Byds travels as
            // base64Binary text.
            object[] results = this.Invoke("TrackableNumberValidationForGRNFileImport1", new object[] {
                        Byds,
                        strDealerCode});
            // The response element is also base64Binary, decoded back into a byte array by the
            // serializer.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNFileImport1Async(byte[] Byds, string strDealerCode) {
            // The async method carries the 1 suffix because it cannot share a name with the
            // DataSet form's async method, which has a different signature and handler.
            this.TrackableNumberValidationForGRNFileImport1Async(Byds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNFileImport1Async(byte[] Byds, string strDealerCode, object userState) {
            // Callback for the byte-array import form, created on first use.
            if ((this.TrackableNumberValidationForGRNFileImport1OperationCompleted == null)) {
                this.TrackableNumberValidationForGRNFileImport1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberValidationForGRNFileImport1OperationCompleted);
            }
            // Invoked by message name, so the byte-array serialization rules from the blocking
            // method's attributes apply.
            this.InvokeAsync("TrackableNumberValidationForGRNFileImport1", new object[] {
                        Byds,
                        strDealerCode}, this.TrackableNumberValidationForGRNFileImport1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the byte-array import form.
        /// </summary>
        private void OnTrackableNumberValidationForGRNFileImport1OperationCompleted(object arg) {
            if ((this.trackableNumberValidationForGRNFileImport1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome in the byte-array args type, which is separate from the
                // DataSet form's.
                this.trackableNumberValidationForGRNFileImport1Completed(this, new TrackableNumberValidationForGRNFileImport1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberValidationForGRNFileImport" +
            "WithSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] TrackableNumberValidationForGRNFileImportWithSave([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] Byds, int EmployeeID, int LogedInSiteID, int workSatationID, int TaxRate, int TaxGroupID, string TaxCode, bool SecondGenTrackableAllow, bool OverReceive, int PurchesOrderID, ref string strErrorString, string strDealerCode) {
            // strErrorString is declared ref, so its current value goes out in the request and the
            // server's value comes back in the response; both byte arrays travel as base64Binary.
            // TaxRate is an int, so only whole-number rates can be passed.
            object[] results = this.Invoke("TrackableNumberValidationForGRNFileImportWithSave", new object[] {
                        Byds,
                        EmployeeID,
                        LogedInSiteID,
                        workSatationID,
                        TaxRate,
                        TaxGroupID,
                        TaxCode,
                        SecondGenTrackableAllow,
                        OverReceive,
                        PurchesOrderID,
                        strErrorString,
                        strDealerCode});
            // Invoke returns ref parameters after the return value, so index 1 holds the returned
            // strErrorString; it is assigned before returning, so the caller's variable is updated
            // even when the byte array is null.
            strErrorString = ((string)(results[1]));
            // The processed data returned by the server, from the first element of the response
            // array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNFileImportWithSaveAsync(byte[] Byds, int EmployeeID, int LogedInSiteID, int workSatationID, int TaxRate, int TaxGroupID, string TaxCode, bool SecondGenTrackableAllow, bool OverReceive, int PurchesOrderID, string strErrorString, string strDealerCode) {
            // The async form takes strErrorString by value, so the caller's variable is never
            // updated; the server's string is carried in invokeArgs.Results after the byte array
            // and passed on to the completion args.
            this.TrackableNumberValidationForGRNFileImportWithSaveAsync(Byds, EmployeeID, LogedInSiteID, workSatationID, TaxRate, TaxGroupID, TaxCode, SecondGenTrackableAllow, OverReceive, PurchesOrderID, strErrorString, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNFileImportWithSaveAsync(byte[] Byds, int EmployeeID, int LogedInSiteID, int workSatationID, int TaxRate, int TaxGroupID, string TaxCode, bool SecondGenTrackableAllow, bool OverReceive, int PurchesOrderID, string strErrorString, string strDealerCode, object userState) {
            // Callback for the validate-and-save call, created on first use.
            if ((this.TrackableNumberValidationForGRNFileImportWithSaveOperationCompleted == null)) {
                this.TrackableNumberValidationForGRNFileImportWithSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberValidationForGRNFileImportWithSaveOperationCompleted);
            }
            // Twelve arguments in the exact order of the blocking call, including the outgoing
            // strErrorString value.
            this.InvokeAsync("TrackableNumberValidationForGRNFileImportWithSave", new object[] {
                        Byds,
                        EmployeeID,
                        LogedInSiteID,
                        workSatationID,
                        TaxRate,
                        TaxGroupID,
                        TaxCode,
                        SecondGenTrackableAllow,
                        OverReceive,
                        PurchesOrderID,
                        strErrorString,
                        strDealerCode}, this.TrackableNumberValidationForGRNFileImportWithSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the validate-and-save import.
        /// </summary>
        private void OnTrackableNumberValidationForGRNFileImportWithSaveOperationCompleted(object arg) {
            if ((this.trackableNumberValidationForGRNFileImportWithSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The full Results array, with the byte array first and the error string second,
                // goes into the typed args.
                this.trackableNumberValidationForGRNFileImportWithSaveCompleted(this, new TrackableNumberValidationForGRNFileImportWithSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberValidationForGRN", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string TrackableNumberValidationForGRN(string sTrackableNumber, string strDealerCode) {
            // Validates a single number for GRN use and returns the server's answer as a string.
            object[] results = this.Invoke("TrackableNumberValidationForGRN", new object[] {
                        sTrackableNumber,
                        strDealerCode});
            // Returns the string from the first element of the response array.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNAsync(string sTrackableNumber, string strDealerCode) {
            // Forwards with null userState.
            this.TrackableNumberValidationForGRNAsync(sTrackableNumber, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberValidationForGRNAsync(string sTrackableNumber, string strDealerCode, object userState) {
            // First async GRN validation creates the shared callback.
            if ((this.TrackableNumberValidationForGRNOperationCompleted == null)) {
                this.TrackableNumberValidationForGRNOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberValidationForGRNOperationCompleted);
            }
            // Same two arguments as the blocking call, in the same order.
            this.InvokeAsync("TrackableNumberValidationForGRN", new object[] {
                        sTrackableNumber,
                        strDealerCode}, this.TrackableNumberValidationForGRNOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for TrackableNumberValidationForGRNAsync.
        /// </summary>
        private void OnTrackableNumberValidationForGRNOperationCompleted(object arg) {
            if ((this.trackableNumberValidationForGRNCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw results, the error and the cancel flag in the typed args for the
                // handler.
                this.trackableNumberValidationForGRNCompleted(this, new TrackableNumberValidationForGRNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListTrackableNumberForSaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListTrackableNumberForSaleOrder(int SaleOrderID, int SaleOrderDetailID, string strDealerCode) {
            // The sale order id and detail id select the rows; the dealer code is always sent
            // last, as in every call here.
            object[] results = this.Invoke("ListTrackableNumberForSaleOrder", new object[] {
                        SaleOrderID,
                        SaleOrderDetailID,
                        strDealerCode});
            // Returns the DataSet from the first element of the response array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListTrackableNumberForSaleOrderAsync(int SaleOrderID, int SaleOrderDetailID, string strDealerCode) {
            // Forwards with null userState.
            this.ListTrackableNumberForSaleOrderAsync(SaleOrderID, SaleOrderDetailID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListTrackableNumberForSaleOrderAsync(int SaleOrderID, int SaleOrderDetailID, string strDealerCode, object userState) {
            // First async sale-order lookup creates the shared callback.
            if ((this.ListTrackableNumberForSaleOrderOperationCompleted == null)) {
                this.ListTrackableNumberForSaleOrderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListTrackableNumberForSaleOrderOperationCompleted);
            }
            // Arguments follow the blocking call's order.
            this.InvokeAsync("ListTrackableNumberForSaleOrder", new object[] {
                        SaleOrderID,
                        SaleOrderDetailID,
                        strDealerCode}, this.ListTrackableNumberForSaleOrderOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for ListTrackableNumberForSaleOrderAsync.
        /// </summary>
        private void OnListTrackableNumberForSaleOrderOperationCompleted(object arg) {
            if ((this.listTrackableNumberForSaleOrderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome for the sale-order handler.
                this.listTrackableNumberForSaleOrderCompleted(this, new ListTrackableNumberForSaleOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpfrontSubsidyClaimReportList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpfrontSubsidyClaimReportList(int Status, System.DateTime DateFrom, System.DateTime DateTo, int DepartmentID, int ProductCategoryID, int ServiceProviderID, string strDealerCode) {
            // DateFrom and DateTo are written by XmlSerializer as xsd dateTime, so the Kind of
            // each value decides whether a time-zone offset is included; a time part is sent as
            // well, not only the date.
            object[] results = this.Invoke("UpfrontSubsidyClaimReportList", new object[] {
                        Status,
                        DateFrom,
                        DateTo,
                        DepartmentID,
                        ProductCategoryID,
                        ServiceProviderID,
                        strDealerCode});
            // Returns the report DataSet from the first element of the response array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void UpfrontSubsidyClaimReportListAsync(int Status, System.DateTime DateFrom, System.DateTime DateTo, int DepartmentID, int ProductCategoryID, int ServiceProviderID, string strDealerCode) {
            // Forwards with null userState.
            this.UpfrontSubsidyClaimReportListAsync(Status, DateFrom, DateTo, DepartmentID, ProductCategoryID, ServiceProviderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UpfrontSubsidyClaimReportListAsync(int Status, System.DateTime DateFrom, System.DateTime DateTo, int DepartmentID, int ProductCategoryID, int ServiceProviderID, string strDealerCode, object userState) {
            // First async report request creates the shared callback.
            if ((this.UpfrontSubsidyClaimReportListOperationCompleted == null)) {
                this.UpfrontSubsidyClaimReportListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpfrontSubsidyClaimReportListOperationCompleted);
            }
            // The filters go in the same order as the blocking call.
            this.InvokeAsync("UpfrontSubsidyClaimReportList", new object[] {
                        Status,
                        DateFrom,
                        DateTo,
                        DepartmentID,
                        ProductCategoryID,
                        ServiceProviderID,
                        strDealerCode}, this.UpfrontSubsidyClaimReportListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for UpfrontSubsidyClaimReportListAsync.
        /// </summary>
        private void OnUpfrontSubsidyClaimReportListOperationCompleted(object arg) {
            if ((this.upfrontSubsidyClaimReportListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the report outcome for the handler.
                this.upfrontSubsidyClaimReportListCompleted(this, new UpfrontSubsidyClaimReportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpfrontSubsidyClaimReportUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UpfrontSubsidyClaimReportUpdate(int Status, System.DateTime DateFrom, System.DateTime DateTo, int DepartmentID, int ProductCategoryID, int ServiceProviderID, string strDealerCode) {
            // Takes the same filter set as UpfrontSubsidyClaimReportList but goes to the update
            // message, so one set of criteria drives both the report and the update.
            object[] results = this.Invoke("UpfrontSubsidyClaimReportUpdate", new object[] {
                        Status,
                        DateFrom,
                        DateTo,
                        DepartmentID,
                        ProductCategoryID,
                        ServiceProviderID,
                        strDealerCode});
            // The server's boolean outcome, unboxed from the first element of the response array.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void UpfrontSubsidyClaimReportUpdateAsync(int Status, System.DateTime DateFrom, System.DateTime DateTo, int DepartmentID, int ProductCategoryID, int ServiceProviderID, string strDealerCode) {
            // Forwards to the overload that takes a userState, passing null.
            this.UpfrontSubsidyClaimReportUpdateAsync(Status, DateFrom, DateTo, DepartmentID, ProductCategoryID, ServiceProviderID, strDealerCode, null);
        }
    }
}
