/*
 * Client-side SOAP calls for a group of connection-import operations on a remote web service. Most
 * operations have a blocking method and an event-based asynchronous pair. A blocking method packs
 * its arguments into an object array in declared order, sends them through Invoke and casts the
 * first element of the returned array to the result type. An asynchronous overload creates the
 * operation's SendOrPostCallback on first use and passes it to InvokeAsync with an optional
 * userState. When the call ends, the matching private handler wraps the completion data in a typed
 * event-argument object and raises the operation's event if anyone subscribed. The callback fields
 * and events are per instance, so every call made through one proxy object shares them.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Starts UpdateConnectionDirect without blocking the caller. Unlike UpdateConnection, it
        /// sends only seven values and has no connection-definition, cash or product data sets. The
        /// outcome is delivered only through UpdateConnectionDirectCompletedEvent, so subscribe
        /// before calling or the result is lost.
        /// </summary>
        public void UpdateConnectionDirectAsync(System.Data.DataSet dsImportData, int iServiceProviderIF, int LogedInEmployeeID, int LogedInSiteID, string CDealerCode, int networkId, int CountryID, object userState) {
            // The delegate is built on the first asynchronous call and then reused for every later
            // call on this instance, so repeated calls don't allocate a new callback each time.
            if ((this.UpdateConnectionDirectOperationCompleted == null)) {
                this.UpdateConnectionDirectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateConnectionDirectOperationCompleted);
            }
            // InvokeAsync finds the operation by this name, so the string must match a method of
            // this class that carries the SOAP attribute. The array must follow that method's
            // parameter order. Swapping two int arguments here would still compile but would send
            // the wrong values. A non-null userState comes back unchanged in the completion
            // arguments, and the base class rejects a second concurrent call that reuses a
            // still-running non-null userState.
            this.InvokeAsync("UpdateConnectionDirect", new object[] {
                        dsImportData,
                        iServiceProviderIF,
                        LogedInEmployeeID,
                        LogedInSiteID,
                        CDealerCode,
                        networkId,
                        CountryID}, this.UpdateConnectionDirectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the request finishes, on the synchronization context captured when InvokeAsync
        /// started. For a call begun on a UI thread, that is the UI thread, so handlers may touch
        /// controls directly.
        /// </summary>
        private void OnUpdateConnectionDirectOperationCompleted(object arg) {
            // With no subscriber, the result is discarded without any notice, and so is any error.
            if ((this.UpdateConnectionDirectCompletedEvent != null)) {
                // The cast is needed because SendOrPostCallback passes its state as object. The
                // base class always supplies an InvokeCompletedEventArgs here.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the typed arguments.
                // When Error is set, the call failed in transport or the server returned a fault,
                // and the results array carries no usable value.
                this.UpdateConnectionDirectCompletedEvent(this, new UpdateConnectionDirectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal wrapped style: the request is one element named after the operation in
        /// the request namespace, and each parameter becomes a child element named after the C#
        /// parameter. Renaming a parameter here therefore changes what the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateConnection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpdateConnection(System.Data.DataSet dsImportData, int iServiceProviderIF, int LogedInEmployeeID, int LogedInSiteID, string CDealerCode, System.Data.DataSet dtConnectionDefinition, int networkId, System.Data.DataSet dsCash, System.Data.DataSet dsProduct, int CountryID) {
            // Invoke blocks the calling thread until the response arrives or the proxy's Timeout
            // elapses. A server fault surfaces as a SoapException and a transport failure as a
            // WebException, so callers must catch exceptions rather than test the result for null.
            object[] results = this.Invoke("UpdateConnection", new object[] {
                        dsImportData,
                        iServiceProviderIF,
                        LogedInEmployeeID,
                        LogedInSiteID,
                        CDealerCode,
                        dtConnectionDefinition,
                        networkId,
                        dsCash,
                        dsProduct,
                        CountryID});
            // Element 0 holds the operation's return value; any out or ref values would follow at
            // later indexes. A null element casts to a null DataSet without throwing, so an empty
            // response reaches the caller as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState. Calls made through this overload can't be told apart in the
        /// completed handler, nor cancelled one by one through CancelAsync.
        /// </summary>
        public void UpdateConnectionAsync(System.Data.DataSet dsImportData, int iServiceProviderIF, int LogedInEmployeeID, int LogedInSiteID, string CDealerCode, System.Data.DataSet dtConnectionDefinition, int networkId, System.Data.DataSet dsCash, System.Data.DataSet dsProduct, int CountryID) {
            this.UpdateConnectionAsync(dsImportData, iServiceProviderIF, LogedInEmployeeID, LogedInSiteID, CDealerCode, dtConnectionDefinition, networkId, dsCash, dsProduct, CountryID, null);
        }
        
        /// <summary>
        /// Same ten values as the blocking UpdateConnection, in the same order. The result comes
        /// back only through UpdateConnectionCompletedEvent.
        /// </summary>
        public void UpdateConnectionAsync(System.Data.DataSet dsImportData, int iServiceProviderIF, int LogedInEmployeeID, int LogedInSiteID, string CDealerCode, System.Data.DataSet dtConnectionDefinition, int networkId, System.Data.DataSet dsCash, System.Data.DataSet dsProduct, int CountryID, object userState) {
            // Lazy creation keeps a single delegate per instance for this operation.
            if ((this.UpdateConnectionOperationCompleted == null)) {
                this.UpdateConnectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateConnectionOperationCompleted);
            }
            // The three DataSet arguments are serialized in full, schema included, so large sets
            // make the request large. The whole message is built before anything is sent.
            this.InvokeAsync("UpdateConnection", new object[] {
                        dsImportData,
                        iServiceProviderIF,
                        LogedInEmployeeID,
                        LogedInSiteID,
                        CDealerCode,
                        dtConnectionDefinition,
                        networkId,
                        dsCash,
                        dsProduct,
                        CountryID}, this.UpdateConnectionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context once UpdateConnection finishes or fails.
        /// </summary>
        private void OnUpdateConnectionOperationCompleted(object arg) {
            // If nothing is attached to UpdateConnectionCompletedEvent, the returned DataSet or
            // the error is dropped.
            if ((this.UpdateConnectionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled is true only when the call was stopped through CancelAsync with this
                // call's userState.
                this.UpdateConnectionCompletedEvent(this, new UpdateConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal style again: TrackableNo, ProductTypeID and strDealerCode travel as
        /// child elements with exactly those names.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductByTrackableList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductByTrackableList(string TrackableNo, int ProductTypeID, string strDealerCode) {
            // Blocks until the server replies, and throws on a fault rather than returning null.
            object[] results = this.Invoke("ProductByTrackableList", new object[] {
                        TrackableNo,
                        ProductTypeID,
                        strDealerCode});
            // A null reply becomes a null DataSet here, so check for null before reading its
            // tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The null userState makes overlapping calls through this overload indistinguishable in
        /// ProductByTrackableListCompletedEvent.
        /// </summary>
        public void ProductByTrackableListAsync(string TrackableNo, int ProductTypeID, string strDealerCode) {
            this.ProductByTrackableListAsync(TrackableNo, ProductTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; the outcome is delivered only through
        /// ProductByTrackableListCompletedEvent.
        /// </summary>
        public void ProductByTrackableListAsync(string TrackableNo, int ProductTypeID, string strDealerCode, object userState) {
            // The delegate is created once and shared by every later ProductByTrackableList call
            // on this object.
            if ((this.ProductByTrackableListOperationCompleted == null)) {
                this.ProductByTrackableListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductByTrackableListOperationCompleted);
            }
            // The array order must match the blocking method's parameters: trackable number,
            // product type, then dealer code.
            this.InvokeAsync("ProductByTrackableList", new object[] {
                        TrackableNo,
                        ProductTypeID,
                        strDealerCode}, this.ProductByTrackableListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured at the start of the call.
        /// </summary>
        private void OnProductByTrackableListOperationCompleted(object arg) {
            // The handler is raised only when at least one subscriber exists.
            if ((this.ProductByTrackableListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductByTrackableListCompletedEvent(this, new ProductByTrackableListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// NextImmediateTime is written as xs:dateTime, and its Kind decides the format. A Utc
        /// value is marked as such, a Local value carries its offset, and an Unspecified value has
        /// no offset, so the server may read the same clock time differently.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionImportService", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string PrepayConnectionImportService(bool isImmediate, System.DateTime NextImmediateTime, int LoginEmp, string strDealerCode) {
            // The four values go out in signature order; isImmediate is written as an xs:boolean
            // element.
            object[] results = this.Invoke("PrepayConnectionImportService", new object[] {
                        isImmediate,
                        NextImmediateTime,
                        LoginEmp,
                        strDealerCode});
            // The reply is a plain string rather than a DataSet. A missing value casts to null.
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// The null userState means overlapping calls through this overload can't be matched to
        /// their results.
        /// </summary>
        public void PrepayConnectionImportServiceAsync(bool isImmediate, System.DateTime NextImmediateTime, int LoginEmp, string strDealerCode) {
            this.PrepayConnectionImportServiceAsync(isImmediate, NextImmediateTime, LoginEmp, strDealerCode, null);
        }
        
        /// <summary>
        /// The outcome, including any error, is delivered only through
        /// PrepayConnectionImportServiceCompletedEvent.
        /// </summary>
        public void PrepayConnectionImportServiceAsync(bool isImmediate, System.DateTime NextImmediateTime, int LoginEmp, string strDealerCode, object userState) {
            // The callback is created once per instance and then reused.
            if ((this.PrepayConnectionImportServiceOperationCompleted == null)) {
                this.PrepayConnectionImportServiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionImportServiceOperationCompleted);
            }
            // The name string must match the operation name exactly, or the base class won't find
            // the method metadata it needs.
            this.InvokeAsync("PrepayConnectionImportService", new object[] {
                        isImmediate,
                        NextImmediateTime,
                        LoginEmp,
                        strDealerCode}, this.PrepayConnectionImportServiceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs after the service call ends.
        /// </summary>
        private void OnPrepayConnectionImportServiceOperationCompleted(object arg) {
            // With no subscriber, the returned string is lost.
            if ((this.PrepayConnectionImportServiceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionImportServiceCompletedEvent(this, new PrepayConnectionImportServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal: ImportRef, LoginEmp and strDealerCode become child elements under the
        /// operation element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrepayConnectionUpdate(string ImportRef, int LoginEmp, string strDealerCode) {
            // Blocks the caller and throws on faults or timeouts.
            object[] results = this.Invoke("PrepayConnectionUpdate", new object[] {
                        ImportRef,
                        LoginEmp,
                        strDealerCode});
            // Returns whatever DataSet the server sent, or null if there was none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed here.
        /// </summary>
        public void PrepayConnectionUpdateAsync(string ImportRef, int LoginEmp, string strDealerCode) {
            this.PrepayConnectionUpdateAsync(ImportRef, LoginEmp, strDealerCode, null);
        }
        
        /// <summary>
        /// The result is delivered only through PrepayConnectionUpdateCompletedEvent.
        /// </summary>
        public void PrepayConnectionUpdateAsync(string ImportRef, int LoginEmp, string strDealerCode, object userState) {
            // The callback is created on the first use only.
            if ((this.PrepayConnectionUpdateOperationCompleted == null)) {
                this.PrepayConnectionUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionUpdateOperationCompleted);
            }
            // Argument order follows the blocking PrepayConnectionUpdate signature.
            this.InvokeAsync("PrepayConnectionUpdate", new object[] {
                        ImportRef,
                        LoginEmp,
                        strDealerCode}, this.PrepayConnectionUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called on the captured context when the call completes.
        /// </summary>
        private void OnPrepayConnectionUpdateOperationCompleted(object arg) {
            // Nothing is raised without a subscriber.
            if ((this.PrepayConnectionUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionUpdateCompletedEvent(this, new PrepayConnectionUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only two values, ImportRef and strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionErrorsDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrepayConnectionErrorsDelete(string ImportRef, string strDealerCode) {
            // Blocking call; it throws on a server fault.
            object[] results = this.Invoke("PrepayConnectionErrorsDelete", new object[] {
                        ImportRef,
                        strDealerCode});
            // The server's DataSet, or null if it sent none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState makes concurrent calls made this way indistinguishable.
        /// </summary>
        public void PrepayConnectionErrorsDeleteAsync(string ImportRef, string strDealerCode) {
            this.PrepayConnectionErrorsDeleteAsync(ImportRef, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through PrepayConnectionErrorsDeleteCompletedEvent.
        /// </summary>
        public void PrepayConnectionErrorsDeleteAsync(string ImportRef, string strDealerCode, object userState) {
            // The delegate is built once and then reused.
            if ((this.PrepayConnectionErrorsDeleteOperationCompleted == null)) {
                this.PrepayConnectionErrorsDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionErrorsDeleteOperationCompleted);
            }
            // Order: ImportRef, then strDealerCode.
            this.InvokeAsync("PrepayConnectionErrorsDelete", new object[] {
                        ImportRef,
                        strDealerCode}, this.PrepayConnectionErrorsDeleteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context.
        /// </summary>
        private void OnPrepayConnectionErrorsDeleteOperationCompleted(object arg) {
            // A missing subscriber means the result is silently dropped.
            if ((this.PrepayConnectionErrorsDeleteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionErrorsDeleteCompletedEvent(this, new PrepayConnectionErrorsDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// dschanges is a DataSet, which is serialized as schema plus a diffgram. Each row's state
        /// (added, modified, deleted) and its original values therefore travel with the data.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportErrorList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionImportErrorList(System.Data.DataSet dschanges, string FileRefNo, int NetworkId, string strDealerCode) {
            // Four values in signature order; NetworkId is written as an xs:int element.
            object[] results = this.Invoke("ConnectionImportErrorList", new object[] {
                        dschanges,
                        FileRefNo,
                        NetworkId,
                        strDealerCode});
            // A null element becomes a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void ConnectionImportErrorListAsync(System.Data.DataSet dschanges, string FileRefNo, int NetworkId, string strDealerCode) {
            this.ConnectionImportErrorListAsync(dschanges, FileRefNo, NetworkId, strDealerCode, null);
        }
        
        /// <summary>
        /// Unlike the earlier operations, the event here is ConnectionImportErrorListCompleted,
        /// without the Event suffix, so subscribers must use that exact name.
        /// </summary>
        public void ConnectionImportErrorListAsync(System.Data.DataSet dschanges, string FileRefNo, int NetworkId, string strDealerCode, object userState) {
            // One callback per instance, created lazily.
            if ((this.ConnectionImportErrorListOperationCompleted == null)) {
                this.ConnectionImportErrorListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportErrorListOperationCompleted);
            }
            // The order must match the blocking ConnectionImportErrorList parameters.
            this.InvokeAsync("ConnectionImportErrorList", new object[] {
                        dschanges,
                        FileRefNo,
                        NetworkId,
                        strDealerCode}, this.ConnectionImportErrorListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the error-list call finishes.
        /// </summary>
        private void OnConnectionImportErrorListOperationCompleted(object arg) {
            // This handler checks ConnectionImportErrorListCompleted, the event without the Event
            // suffix.
            if ((this.ConnectionImportErrorListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionImportErrorListCompleted(this, new ConnectionImportErrorListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal with two child elements, NetworkId and strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportSettingList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionImportSettingList(int NetworkId, string strDealerCode) {
            // Blocks until the reply arrives or the call times out.
            object[] results = this.Invoke("ConnectionImportSettingList", new object[] {
                        NetworkId,
                        strDealerCode});
            // Casts the reply to a DataSet; a null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void ConnectionImportSettingListAsync(int NetworkId, string strDealerCode) {
            this.ConnectionImportSettingListAsync(NetworkId, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through ConnectionImportSettingListCompleted.
        /// </summary>
        public void ConnectionImportSettingListAsync(int NetworkId, string strDealerCode, object userState) {
            // The callback is created only once.
            if ((this.ConnectionImportSettingListOperationCompleted == null)) {
                this.ConnectionImportSettingListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportSettingListOperationCompleted);
            }
            // Two values, in signature order.
            this.InvokeAsync("ConnectionImportSettingList", new object[] {
                        NetworkId,
                        strDealerCode}, this.ConnectionImportSettingListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context.
        /// </summary>
        private void OnConnectionImportSettingListOperationCompleted(object arg) {
            // Nothing happens when no handler is attached.
            if ((this.ConnectionImportSettingListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionImportSettingListCompleted(this, new ConnectionImportSettingListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The ds argument is sent as schema plus diffgram, so row states and original values reach
        /// the server along with the current values.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportSettingsSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionImportSettingsSave(System.Data.DataSet ds, string strDealerCode) {
            // Blocks the caller; a fault raised while saving reaches the caller as a
            // SoapException.
            object[] results = this.Invoke("ConnectionImportSettingsSave", new object[] {
                        ds,
                        strDealerCode});
            // Whatever DataSet the server returns, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void ConnectionImportSettingsSaveAsync(System.Data.DataSet ds, string strDealerCode) {
            this.ConnectionImportSettingsSaveAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through ConnectionImportSettingsSaveCompleted.
        /// </summary>
        public void ConnectionImportSettingsSaveAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // The delegate is built lazily, once per instance.
            if ((this.ConnectionImportSettingsSaveOperationCompleted == null)) {
                this.ConnectionImportSettingsSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportSettingsSaveOperationCompleted);
            }
            // Order: ds, then strDealerCode.
            this.InvokeAsync("ConnectionImportSettingsSave", new object[] {
                        ds,
                        strDealerCode}, this.ConnectionImportSettingsSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called when the save call completes or fails.
        /// </summary>
        private void OnConnectionImportSettingsSaveOperationCompleted(object arg) {
            // Without a subscriber, even a failed save goes unnoticed.
            if ((this.ConnectionImportSettingsSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionImportSettingsSaveCompleted(this, new ConnectionImportSettingsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action string is split over two literals that the compiler joins. The joined text
        /// must end in the full operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetUnknownMainSharerUpgradeMigrateTarifsF" +
            "orNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetUnknownMainSharerUpgradeMigrateTarifsForNetwork(short networkID, short TarifType, short connectionTypeID, string strDealerCode) {
            // The three short values are written as xs:short elements, in signature order.
            object[] results = this.Invoke("GetUnknownMainSharerUpgradeMigrateTarifsForNetwork", new object[] {
                        networkID,
                        TarifType,
                        connectionTypeID,
                        strDealerCode});
            // A null reply casts to null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void GetUnknownMainSharerUpgradeMigrateTarifsForNetworkAsync(short networkID, short TarifType, short connectionTypeID, string strDealerCode) {
            this.GetUnknownMainSharerUpgradeMigrateTarifsForNetworkAsync(networkID, TarifType, connectionTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompleted.
        /// </summary>
        public void GetUnknownMainSharerUpgradeMigrateTarifsForNetworkAsync(short networkID, short TarifType, short connectionTypeID, string strDealerCode, object userState) {
            // The callback is created only on the first call.
            if ((this.GetUnknownMainSharerUpgradeMigrateTarifsForNetworkOperationCompleted == null)) {
                this.GetUnknownMainSharerUpgradeMigrateTarifsForNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetUnknownMainSharerUpgradeMigrateTarifsForNetworkOperationCompleted);
            }
            // The name string must match the blocking method's name exactly.
            this.InvokeAsync("GetUnknownMainSharerUpgradeMigrateTarifsForNetwork", new object[] {
                        networkID,
                        TarifType,
                        connectionTypeID,
                        strDealerCode}, this.GetUnknownMainSharerUpgradeMigrateTarifsForNetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context.
        /// </summary>
        private void OnGetUnknownMainSharerUpgradeMigrateTarifsForNetworkOperationCompleted(object arg) {
            // The result is dropped when nothing is subscribed.
            if ((this.GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompleted(this, new GetUnknownMainSharerUpgradeMigrateTarifsForNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal with FileRefNo, NetworkId and strDealerCode as child elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionImportList(string FileRefNo, int NetworkId, string strDealerCode) {
            // Blocking call; it throws on faults.
            object[] results = this.Invoke("ConnectionImportList", new object[] {
                        FileRefNo,
                        NetworkId,
                        strDealerCode});
            // The reply as a DataSet, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void ConnectionImportListAsync(string FileRefNo, int NetworkId, string strDealerCode) {
            this.ConnectionImportListAsync(FileRefNo, NetworkId, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through ConnectionImportListCompleted.
        /// </summary>
        public void ConnectionImportListAsync(string FileRefNo, int NetworkId, string strDealerCode, object userState) {
            // One delegate per instance.
            if ((this.ConnectionImportListOperationCompleted == null)) {
                this.ConnectionImportListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportListOperationCompleted);
            }
            // Same order as the blocking ConnectionImportList.
            this.InvokeAsync("ConnectionImportList", new object[] {
                        FileRefNo,
                        NetworkId,
                        strDealerCode}, this.ConnectionImportListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the list call ends.
        /// </summary>
        private void OnConnectionImportListOperationCompleted(object arg) {
            // It is raised only if a handler exists.
            if ((this.ConnectionImportListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionImportListCompleted(this, new ConnectionImportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same three parameters as ConnectionImportList, but sent to a different operation name,
        /// so mixing the two methods up still compiles.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionImportHistoryList(string FileRefNo, int NetworkId, string strDealerCode) {
            // Blocks until a reply arrives or the call times out.
            object[] results = this.Invoke("ConnectionImportHistoryList", new object[] {
                        FileRefNo,
                        NetworkId,
                        strDealerCode});
            // A null reply gives a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void ConnectionImportHistoryListAsync(string FileRefNo, int NetworkId, string strDealerCode) {
            this.ConnectionImportHistoryListAsync(FileRefNo, NetworkId, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through ConnectionImportHistoryListCompleted.
        /// </summary>
        public void ConnectionImportHistoryListAsync(string FileRefNo, int NetworkId, string strDealerCode, object userState) {
            // The delegate is built lazily.
            if ((this.ConnectionImportHistoryListOperationCompleted == null)) {
                this.ConnectionImportHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportHistoryListOperationCompleted);
            }
            // Order: FileRefNo, NetworkId, strDealerCode.
            this.InvokeAsync("ConnectionImportHistoryList", new object[] {
                        FileRefNo,
                        NetworkId,
                        strDealerCode}, this.ConnectionImportHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context.
        /// </summary>
        private void OnConnectionImportHistoryListOperationCompleted(object arg) {
            // Without a subscriber, the history result is discarded.
            if ((this.ConnectionImportHistoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionImportHistoryListCompleted(this, new ConnectionImportHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This method and the next two file-insert methods share the signature (DataSet, string,
        /// string) and differ only in operation name. Calling the wrong one compiles and sends the
        /// file to another operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ThreeConnectionFileInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ThreeConnectionFileInsert(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            // ds is sent in full with its schema, followed by ImportRef and strDealerCode.
            object[] results = this.Invoke("ThreeConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode});
            // The server's DataSet, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void ThreeConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            this.ThreeConnectionFileInsertAsync(ds, ImportRef, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through ThreeConnectionFileInsertCompleted.
        /// </summary>
        public void ThreeConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode, object userState) {
            // The callback is created only once.
            if ((this.ThreeConnectionFileInsertOperationCompleted == null)) {
                this.ThreeConnectionFileInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnThreeConnectionFileInsertOperationCompleted);
            }
            // The order must match the blocking method's parameters.
            this.InvokeAsync("ThreeConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode}, this.ThreeConnectionFileInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the insert finishes.
        /// </summary>
        private void OnThreeConnectionFileInsertOperationCompleted(object arg) {
            // It is raised only when a handler is attached.
            if ((this.ThreeConnectionFileInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ThreeConnectionFileInsertCompleted(this, new ThreeConnectionFileInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same shape as the previous file insert, but with its own operation name and event.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TMobileConnectionFileInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TMobileConnectionFileInsert(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            // Blocks the caller and throws on a fault.
            object[] results = this.Invoke("TMobileConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode});
            // Null if the server returned nothing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState is passed.
        /// </summary>
        public void TMobileConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            this.TMobileConnectionFileInsertAsync(ds, ImportRef, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through TMobileConnectionFileInsertCompleted.
        /// </summary>
        public void TMobileConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode, object userState) {
            // The delegate is built lazily, once per instance.
            if ((this.TMobileConnectionFileInsertOperationCompleted == null)) {
                this.TMobileConnectionFileInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTMobileConnectionFileInsertOperationCompleted);
            }
            // Argument order is ds, ImportRef, then strDealerCode.
            this.InvokeAsync("TMobileConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode}, this.TMobileConnectionFileInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context.
        /// </summary>
        private void OnTMobileConnectionFileInsertOperationCompleted(object arg) {
            // The result is lost with no subscriber.
            if ((this.TMobileConnectionFileInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TMobileConnectionFileInsertCompleted(this, new TMobileConnectionFileInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The third file insert with the same (DataSet, string, string) shape; only the operation
        /// name sets where the data goes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnectionFileInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerConnectionFileInsert(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            // Blocking call; a fault or timeout surfaces as an exception.
            object[] results = this.Invoke("DealerConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode});
            // A null reply casts to null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, so overlapping calls made this way can't be matched to
        /// their results in the completed handler.
        /// </summary>
        public void DealerConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            this.DealerConnectionFileInsertAsync(ds, ImportRef, strDealerCode, null);
        }
    }
}
