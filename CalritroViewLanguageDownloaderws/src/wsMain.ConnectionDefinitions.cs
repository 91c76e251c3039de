/*
 * Wraps the connection-definition and connection-definition-component operations of a SOAP web
 * service as client methods on wsMain. Each operation comes in a blocking form and an event-based
 * asynchronous form. A blocking call packs its arguments into an object array, passes them to the
 * inherited Invoke and casts the first returned element to the result type. An asynchronous call
 * creates a SendOrPostCallback for its operation on first use, starts InvokeAsync with it and an
 * optional caller token, and that callback later raises the matching Completed event with the
 * results, error, cancellation flag and token. Every operation also sends a dealer code string,
 * and warning 1591 for public members without XML documentation is switched off until the end of
 * the members.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The first string is the SOAPAction the server dispatches on, so changing it points the
        /// call at a different server operation. Literal use with the Wrapped style puts the
        /// parameters as child elements of one element named after the operation in the request
        /// namespace, and the response is read from the response namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectioDefinitionCommisionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectioDefinitionCommisionList(int iConnectionDefinition, string strDealerCode) {
            // Invoke finds this method by the name string and reads the SOAP attribute above it,
            // so the string must keep matching the C# method name. The array elements map to the
            // parameters by position: iConnectionDefinition first, then strDealerCode.
            object[] results = this.Invoke("ConnectioDefinitionCommisionList", new object[] {
                        iConnectionDefinition,
                        strDealerCode});
            // Element zero of the array Invoke returns is the operation's return value. A SOAP
            // fault from the server surfaces as an exception thrown by Invoke, so this cast runs
            // only on a successful reply. An empty result element gives a null DataSet here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectioDefinitionCommisionListAsync(int iConnectionDefinition, string strDealerCode) {
            // Forwards with a null userState, so a Completed handler sees UserState as null and
            // cannot tell this call apart from other calls started the same way.
            this.ConnectioDefinitionCommisionListAsync(iConnectionDefinition, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectioDefinitionCommisionListAsync(int iConnectionDefinition, string strDealerCode, object userState) {
            // The callback delegate is built once, on the first asynchronous call, and kept in the
            // field so later calls reuse the same instance instead of allocating a new one each
            // time.
            if ((this.ConnectioDefinitionCommisionListOperationCompleted == null)) {
                this.ConnectioDefinitionCommisionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectioDefinitionCommisionListOperationCompleted);
            }
            // InvokeAsync returns at once. When the reply, a fault or a cancellation arrives, the
            // cached callback is posted through the synchronization context of the calling thread,
            // so a UI caller gets the Completed event back on its own thread.
            this.InvokeAsync("ConnectioDefinitionCommisionList", new object[] {
                        iConnectionDefinition,
                        strDealerCode}, this.ConnectioDefinitionCommisionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs as the SendOrPostCallback target. If nothing has subscribed to
        /// ConnectioDefinitionCommisionListCompleted, the result and any error are discarded
        /// without notice, so callers must attach a handler before starting the call.
        /// </summary>
        private void OnConnectioDefinitionCommisionListOperationCompleted(object arg) {
            if ((this.ConnectioDefinitionCommisionListCompleted != null)) {
                // InvokeAsync hands its callback an InvokeCompletedEventArgs, which makes this
                // cast match the object the framework supplies.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The full Results array, not just its first element, is passed on together with
                // Error, Cancelled and the caller's UserState. The event argument type decides how
                // the DataSet is exposed.
                this.ConnectioDefinitionCommisionListCompleted(this, new ConnectioDefinitionCommisionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The same binding as the other operations, aimed at the
        /// ConnectioDefinitionListWithLookUpData action. Only the action name and wrapper element
        /// differ from the commission list above.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectioDefinitionListWithLookUpData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectioDefinitionListWithLookUpData(int iConnectionDefinition, string strDealerCode) {
            // Sends the definition identifier and dealer code in that order. Swapping them in the
            // array would misalign them against the parameter metadata Invoke reads from this
            // method.
            object[] results = this.Invoke("ConnectioDefinitionListWithLookUpData", new object[] {
                        iConnectionDefinition,
                        strDealerCode});
            // The DataSet in element zero is returned as is. How many tables it holds, and what
            // lookup data it contains, is set by the server reply and not by this client.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectioDefinitionListWithLookUpDataAsync(int iConnectionDefinition, string strDealerCode) {
            // Convenience overload that starts the lookup-data request with no caller token.
            this.ConnectioDefinitionListWithLookUpDataAsync(iConnectionDefinition, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectioDefinitionListWithLookUpDataAsync(int iConnectionDefinition, string strDealerCode, object userState) {
            // The null test means only the first asynchronous lookup-data request creates the
            // callback. Every later request, with or without a token, reuses it.
            if ((this.ConnectioDefinitionListWithLookUpDataOperationCompleted == null)) {
                this.ConnectioDefinitionListWithLookUpDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectioDefinitionListWithLookUpDataOperationCompleted);
            }
            // The same two arguments as the blocking form, plus the cached callback and the
            // caller's token, which comes back unchanged in the Completed event.
            this.InvokeAsync("ConnectioDefinitionListWithLookUpData", new object[] {
                        iConnectionDefinition,
                        strDealerCode}, this.ConnectioDefinitionListWithLookUpDataOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectioDefinitionListWithLookUpDataCompleted only when a handler is attached.
        /// Otherwise the finished request leaves no trace.
        /// </summary>
        private void OnConnectioDefinitionListWithLookUpDataOperationCompleted(object arg) {
            if ((this.ConnectioDefinitionListWithLookUpDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // An exception from the server or transport reaches the handler in
                // invokeArgs.Error instead of being thrown, so the handler must check it before
                // using the result.
                this.ConnectioDefinitionListWithLookUpDataCompleted(this, new ConnectioDefinitionListWithLookUpDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds the ConnectionDefinitionSave action. The first argument here is a whole DataSet
        /// instead of an identifier.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet is serialized into the request with its schema and as a diffgram, so row
            // states such as added, modified or deleted reach the server along with the values.
            object[] results = this.Invoke("ConnectionDefinitionSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The server answers with a DataSet, which the caller gets back after the save. It is
            // a separate object deserialized from the reply, not dsChanges updated in place.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Starts the save with no token, so a handler cannot match overlapping saves to the
            // DataSets that started them.
            this.ConnectionDefinitionSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The save operation keeps its own cached callback, independent of the list
            // operations, so completions of different operations are never routed to the wrong
            // event.
            if ((this.ConnectionDefinitionSaveOperationCompleted == null)) {
                this.ConnectionDefinitionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionSaveOperationCompleted);
            }
            // dsChanges is serialized when the request is written, so changing that DataSet while
            // the save is outstanding may affect what is sent.
            this.InvokeAsync("ConnectionDefinitionSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ConnectionDefinitionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the finished save into a ConnectionDefinitionSaveCompleted event, and does nothing
        /// when no handler is attached.
        /// </summary>
        private void OnConnectionDefinitionSaveOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled and UserState are passed through unchanged, so a handler can tell a
                // cancelled save from one that failed with an Error.
                this.ConnectionDefinitionSaveCompleted(this, new ConnectionDefinitionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionDelete. Unlike its neighbours, this operation's reply is read
        /// as a Boolean.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ConnectionDefinitionDelete(System.Data.DataSet dsChanges, string strDealerCode) {
            // The rows to delete travel inside the DataSet, followed by the dealer code. No
            // separate identifier is sent.
            object[] results = this.Invoke("ConnectionDefinitionDelete", new object[] {
                        dsChanges,
                        strDealerCode});
            // The unboxing cast needs element zero to hold a boxed bool. A reply carrying another
            // type would throw InvalidCastException here.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionDeleteAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Starts the delete with a null token.
            this.ConnectionDefinitionDeleteAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionDeleteAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delete keeps its own callback field, built once on the first asynchronous
            // delete.
            if ((this.ConnectionDefinitionDeleteOperationCompleted == null)) {
                this.ConnectionDefinitionDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionDeleteOperationCompleted);
            }
            // Sends the same DataSet and dealer code pair as the blocking delete. The Boolean
            // outcome arrives later through the Completed event instead of a return value.
            this.InvokeAsync("ConnectionDefinitionDelete", new object[] {
                        dsChanges,
                        strDealerCode}, this.ConnectionDefinitionDeleteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionDefinitionDeleteCompleted for a finished asynchronous delete, but only
        /// when a subscriber exists.
        /// </summary>
        private void OnConnectionDefinitionDeleteOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionDeleteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event arguments receive the raw Results array, whose first element is the
                // boxed Boolean the blocking form would have returned.
                this.ConnectionDefinitionDeleteCompleted(this, new ConnectionDefinitionDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionCommissionSave. This is one of the operations that take three
        /// parameters.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionCommissionSave(System.Data.DataSet dsChanges, int iConnectionDefinitionID, string strDealerCode) {
            // Order is DataSet, then definition identifier, then dealer code. For example, saving
            // commissions for definition 42 sends {dsChanges, 42, strDealerCode}, and the server
            // reads each element by position.
            object[] results = this.Invoke("ConnectionDefinitionCommissionSave", new object[] {
                        dsChanges,
                        iConnectionDefinitionID,
                        strDealerCode});
            // Returns the server's DataSet for the commission save. A null result element gives
            // null here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionCommissionSaveAsync(System.Data.DataSet dsChanges, int iConnectionDefinitionID, string strDealerCode) {
            // Adds a null token and forwards all three operation arguments in their original
            // order.
            this.ConnectionDefinitionCommissionSaveAsync(dsChanges, iConnectionDefinitionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionCommissionSaveAsync(System.Data.DataSet dsChanges, int iConnectionDefinitionID, string strDealerCode, object userState) {
            // The first asynchronous commission save creates the callback, and later ones reuse
            // the stored delegate.
            if ((this.ConnectionDefinitionCommissionSaveOperationCompleted == null)) {
                this.ConnectionDefinitionCommissionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionCommissionSaveOperationCompleted);
            }
            // The argument array mirrors the blocking call element for element, followed by the
            // callback and token that InvokeAsync keeps for the completion.
            this.InvokeAsync("ConnectionDefinitionCommissionSave", new object[] {
                        dsChanges,
                        iConnectionDefinitionID,
                        strDealerCode}, this.ConnectionDefinitionCommissionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the commission-save outcome to ConnectionDefinitionCommissionSaveCompleted.
        /// With no subscriber the outcome is dropped.
        /// </summary>
        private void OnConnectionDefinitionCommissionSaveOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionCommissionSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error is set instead of Results when the call failed, and both are passed along
                // for the handler to inspect.
                this.ConnectionDefinitionCommissionSaveCompleted(this, new ConnectionDefinitionCommissionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ListConnectionDefinitionComponentForComponentID, which is keyed by a component
        /// identifier instead of a definition identifier.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListConnectionDefinitionComponentForComponentID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListConnectionDefinitionComponentForComponentID(int iConnectionDefinitionComponentID, string strDealerCode) {
            // The first element is the component identifier. Passing a definition identifier here
            // would still serialize without complaint, because both are plain ints.
            object[] results = this.Invoke("ListConnectionDefinitionComponentForComponentID", new object[] {
                        iConnectionDefinitionComponentID,
                        strDealerCode});
            // The component's data comes back as a DataSet in the first element of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionComponentForComponentIDAsync(int iConnectionDefinitionComponentID, string strDealerCode) {
            // Token-less form of the component lookup.
            this.ListConnectionDefinitionComponentForComponentIDAsync(iConnectionDefinitionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionComponentForComponentIDAsync(int iConnectionDefinitionComponentID, string strDealerCode, object userState) {
            // The callback for component lookups is created on demand and then kept.
            if ((this.ListConnectionDefinitionComponentForComponentIDOperationCompleted == null)) {
                this.ListConnectionDefinitionComponentForComponentIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListConnectionDefinitionComponentForComponentIDOperationCompleted);
            }
            // Starts the component lookup without blocking. The DataSet reaches the Completed
            // handler instead of being returned.
            this.InvokeAsync("ListConnectionDefinitionComponentForComponentID", new object[] {
                        iConnectionDefinitionComponentID,
                        strDealerCode}, this.ListConnectionDefinitionComponentForComponentIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Fires ListConnectionDefinitionComponentForComponentIDCompleted if a handler is attached,
        /// and otherwise lets the result go.
        /// </summary>
        private void OnListConnectionDefinitionComponentForComponentIDOperationCompleted(object arg) {
            if ((this.ListConnectionDefinitionComponentForComponentIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the framework's results, error, cancellation flag and token into the
                // operation-specific event argument type.
                this.ListConnectionDefinitionComponentForComponentIDCompleted(this, new ListConnectionDefinitionComponentForComponentIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds the ConnectionDefinitionComponetList action. The spelling in the action string and
        /// in the Invoke name must stay identical to the method name for the call to be dispatched.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionComponetList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionComponetList(int iConnectionDefinitionID, string strDealerCode) {
            // Lists components for the definition identifier given first, with the dealer code
            // second.
            object[] results = this.Invoke("ConnectionDefinitionComponetList", new object[] {
                        iConnectionDefinitionID,
                        strDealerCode});
            // The component list is whatever DataSet the server put in element zero.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponetListAsync(int iConnectionDefinitionID, string strDealerCode) {
            // Forwards to the token overload with null.
            this.ConnectionDefinitionComponetListAsync(iConnectionDefinitionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponetListAsync(int iConnectionDefinitionID, string strDealerCode, object userState) {
            // The component-list callback field is filled only when it is still null.
            if ((this.ConnectionDefinitionComponetListOperationCompleted == null)) {
                this.ConnectionDefinitionComponetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionComponetListOperationCompleted);
            }
            // Queues the component-list request. Results come back through the cached callback
            // posted to the caller's context.
            this.InvokeAsync("ConnectionDefinitionComponetList", new object[] {
                        iConnectionDefinitionID,
                        strDealerCode}, this.ConnectionDefinitionComponetListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion of a component-list request into its Completed event, and skips
        /// the event when there are no subscribers.
        /// </summary>
        private void OnConnectionDefinitionComponetListOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionComponetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // All four completion values are handed over without being inspected here.
                this.ConnectionDefinitionComponetListCompleted(this, new ConnectionDefinitionComponetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionComponetProductClassList, keyed by a component identifier.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionComponetProductClassList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionComponetProductClassList(int iConnectionDefinitionComponentID, string strDealerCode) {
            // Sends the component identifier and dealer code, in that order.
            object[] results = this.Invoke("ConnectionDefinitionComponetProductClassList", new object[] {
                        iConnectionDefinitionComponentID,
                        strDealerCode});
            // Returns the product-class DataSet from the first element of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponetProductClassListAsync(int iConnectionDefinitionComponentID, string strDealerCode) {
            // Starts the product-class request with no caller token.
            this.ConnectionDefinitionComponetProductClassListAsync(iConnectionDefinitionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponetProductClassListAsync(int iConnectionDefinitionComponentID, string strDealerCode, object userState) {
            // The callback is created once on first use and reused by later product-class
            // requests.
            if ((this.ConnectionDefinitionComponetProductClassListOperationCompleted == null)) {
                this.ConnectionDefinitionComponetProductClassListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionComponetProductClassListOperationCompleted);
            }
            // The component identifier and dealer code are queued with the cached callback and the
            // caller's token.
            this.InvokeAsync("ConnectionDefinitionComponetProductClassList", new object[] {
                        iConnectionDefinitionComponentID,
                        strDealerCode}, this.ConnectionDefinitionComponetProductClassListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the product-class Completed event only if a handler is attached.
        /// </summary>
        private void OnConnectionDefinitionComponetProductClassListOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionComponetProductClassListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Failures arrive in Error, so the handler must check it before reading the
                // result.
                this.ConnectionDefinitionComponetProductClassListCompleted(this, new ConnectionDefinitionComponetProductClassListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionComponentCommissionList, the component-level counterpart of
        /// the definition-level commission list above.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionComponentCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionComponentCommissionList(int iConnectionDefinitionComponentID, string strDealerCode) {
            // The component identifier goes first and the dealer code second.
            object[] results = this.Invoke("ConnectionDefinitionComponentCommissionList", new object[] {
                        iConnectionDefinitionComponentID,
                        strDealerCode});
            // The component commission rows return as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentCommissionListAsync(int iConnectionDefinitionComponentID, string strDealerCode) {
            // Token-less overload for the component commission list.
            this.ConnectionDefinitionComponentCommissionListAsync(iConnectionDefinitionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentCommissionListAsync(int iConnectionDefinitionComponentID, string strDealerCode, object userState) {
            // Builds the callback for this operation the first time it is started asynchronously.
            if ((this.ConnectionDefinitionComponentCommissionListOperationCompleted == null)) {
                this.ConnectionDefinitionComponentCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionComponentCommissionListOperationCompleted);
            }
            // The request is sent in the background, and the caller's thread continues at once.
            this.InvokeAsync("ConnectionDefinitionComponentCommissionList", new object[] {
                        iConnectionDefinitionComponentID,
                        strDealerCode}, this.ConnectionDefinitionComponentCommissionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no subscriber to ConnectionDefinitionComponentCommissionListCompleted, the list is
        /// discarded.
        /// </summary>
        private void OnConnectionDefinitionComponentCommissionListOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionComponentCommissionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw completion data in the event argument type for this list.
                this.ConnectionDefinitionComponentCommissionListCompleted(this, new ConnectionDefinitionComponentCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionComponentCommissionSave, which takes a DataSet plus a
        /// component identifier.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionComponentCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionComponentCommissionSave(System.Data.DataSet dsChanges, int iConnectionDefinitionComponentID, string strDealerCode) {
            // Order is DataSet, component identifier, dealer code. For example, component 7 sends
            // {dsChanges, 7, strDealerCode}.
            object[] results = this.Invoke("ConnectionDefinitionComponentCommissionSave", new object[] {
                        dsChanges,
                        iConnectionDefinitionComponentID,
                        strDealerCode});
            // The DataSet returned by the server after the component commission save.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentCommissionSaveAsync(System.Data.DataSet dsChanges, int iConnectionDefinitionComponentID, string strDealerCode) {
            // Forwards the three arguments unchanged with a null token.
            this.ConnectionDefinitionComponentCommissionSaveAsync(dsChanges, iConnectionDefinitionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentCommissionSaveAsync(System.Data.DataSet dsChanges, int iConnectionDefinitionComponentID, string strDealerCode, object userState) {
            // The callback for this save is created on the first asynchronous call and kept for
            // later ones.
            if ((this.ConnectionDefinitionComponentCommissionSaveOperationCompleted == null)) {
                this.ConnectionDefinitionComponentCommissionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionComponentCommissionSaveOperationCompleted);
            }
            // Mirrors the blocking argument order, so both forms reach the server with identical
            // parameters.
            this.InvokeAsync("ConnectionDefinitionComponentCommissionSave", new object[] {
                        dsChanges,
                        iConnectionDefinitionComponentID,
                        strDealerCode}, this.ConnectionDefinitionComponentCommissionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the component-commission-save Completed event when someone is listening, and
        /// otherwise does nothing.
        /// </summary>
        private void OnConnectionDefinitionComponentCommissionSaveOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionComponentCommissionSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes Results, Error, Cancelled and UserState straight through.
                this.ConnectionDefinitionComponentCommissionSaveCompleted(this, new ConnectionDefinitionComponentCommissionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionComponentListWithLookup, keyed by a connection definition
        /// identifier.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionComponentListWithLookup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionComponentListWithLookup(int iConnectionDefinition, string strDealerCode) {
            // Sends the definition identifier and dealer code.
            object[] results = this.Invoke("ConnectionDefinitionComponentListWithLookup", new object[] {
                        iConnectionDefinition,
                        strDealerCode});
            // The components and lookup data return together in one DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentListWithLookupAsync(int iConnectionDefinition, string strDealerCode) {
            // Starts the lookup list without a token.
            this.ConnectionDefinitionComponentListWithLookupAsync(iConnectionDefinition, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentListWithLookupAsync(int iConnectionDefinition, string strDealerCode, object userState) {
            // The callback for this operation is cached after the first asynchronous call.
            if ((this.ConnectionDefinitionComponentListWithLookupOperationCompleted == null)) {
                this.ConnectionDefinitionComponentListWithLookupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionComponentListWithLookupOperationCompleted);
            }
            // Queues the request together with the callback that will later deliver the DataSet.
            this.InvokeAsync("ConnectionDefinitionComponentListWithLookup", new object[] {
                        iConnectionDefinition,
                        strDealerCode}, this.ConnectionDefinitionComponentListWithLookupOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionDefinitionComponentListWithLookupCompleted only when subscribed.
        /// </summary>
        private void OnConnectionDefinitionComponentListWithLookupOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionComponentListWithLookupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the completion values to the lookup-list event argument type.
                this.ConnectionDefinitionComponentListWithLookupCompleted(this, new ConnectionDefinitionComponentListWithLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectiondefinitionComponentAndLinkTablesSave. Its action string and Invoke name
        /// use the lower-case "d" exactly as the method name does, and they must keep matching it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectiondefinitionComponentAndLinkTablesSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectiondefinitionComponentAndLinkTablesSave(System.Data.DataSet dsChanges, int ConnectiondefinitionComponentID, string strDealerCode) {
            // The DataSet goes first, then the component identifier, then the dealer code. This
            // parameter alone drops the "i" prefix, but only its position matters to Invoke.
            object[] results = this.Invoke("ConnectiondefinitionComponentAndLinkTablesSave", new object[] {
                        dsChanges,
                        ConnectiondefinitionComponentID,
                        strDealerCode});
            // Returns the DataSet the server sends back after saving the component and its link
            // tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectiondefinitionComponentAndLinkTablesSaveAsync(System.Data.DataSet dsChanges, int ConnectiondefinitionComponentID, string strDealerCode) {
            // Forwards the three arguments with a null token.
            this.ConnectiondefinitionComponentAndLinkTablesSaveAsync(dsChanges, ConnectiondefinitionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectiondefinitionComponentAndLinkTablesSaveAsync(System.Data.DataSet dsChanges, int ConnectiondefinitionComponentID, string strDealerCode, object userState) {
            // The callback for this combined save is created on first asynchronous use and stored.
            if ((this.ConnectiondefinitionComponentAndLinkTablesSaveOperationCompleted == null)) {
                this.ConnectiondefinitionComponentAndLinkTablesSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectiondefinitionComponentAndLinkTablesSaveOperationCompleted);
            }
            // Sends the same three-element array as the blocking form, followed by the callback
            // and token.
            this.InvokeAsync("ConnectiondefinitionComponentAndLinkTablesSave", new object[] {
                        dsChanges,
                        ConnectiondefinitionComponentID,
                        strDealerCode}, this.ConnectiondefinitionComponentAndLinkTablesSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the component-and-link-tables save event when a handler exists, and otherwise
        /// drops the outcome.
        /// </summary>
        private void OnConnectiondefinitionComponentAndLinkTablesSaveOperationCompleted(object arg) {
            if ((this.ConnectiondefinitionComponentAndLinkTablesSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes all four completion values into the event arguments.
                this.ConnectiondefinitionComponentAndLinkTablesSaveCompleted(this, new ConnectiondefinitionComponentAndLinkTablesSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectiondefinitionComponentSave, which takes only a DataSet and a dealer code,
        /// with no identifier.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectiondefinitionComponentSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectiondefinitionComponentSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The component rows are carried entirely by the DataSet, whose diffgram records which
            // rows changed.
            object[] results = this.Invoke("ConnectiondefinitionComponentSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns the server's DataSet after the component save.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectiondefinitionComponentSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Token-less form of the component save.
            this.ConnectiondefinitionComponentSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectiondefinitionComponentSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The component-save callback is created once and reused.
            if ((this.ConnectiondefinitionComponentSaveOperationCompleted == null)) {
                this.ConnectiondefinitionComponentSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectiondefinitionComponentSaveOperationCompleted);
            }
            // Sends the DataSet and dealer code in the background.
            this.InvokeAsync("ConnectiondefinitionComponentSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ConnectiondefinitionComponentSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectiondefinitionComponentSaveCompleted when subscribed, and otherwise the
        /// completion is dropped.
        /// </summary>
        private void OnConnectiondefinitionComponentSaveOperationCompleted(object arg) {
            if ((this.ConnectiondefinitionComponentSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the raw results, error, cancellation flag and token.
                this.ConnectiondefinitionComponentSaveCompleted(this, new ConnectiondefinitionComponentSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Binds ConnectionDefinitionComponentDelete. Unlike the definition-level delete, it
        /// returns a DataSet and takes a definition identifier as well.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionComponentDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionComponentDelete(System.Data.DataSet dsChanges, int iConnectionDefinitionID, string strDealerCode) {
            // Order is DataSet, definition identifier, dealer code.
            object[] results = this.Invoke("ConnectionDefinitionComponentDelete", new object[] {
                        dsChanges,
                        iConnectionDefinitionID,
                        strDealerCode});
            // The reply's first element is cast to a DataSet, not a Boolean as in
            // ConnectionDefinitionDelete.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentDeleteAsync(System.Data.DataSet dsChanges, int iConnectionDefinitionID, string strDealerCode) {
            // Forwards to the token overload with null.
            this.ConnectionDefinitionComponentDeleteAsync(dsChanges, iConnectionDefinitionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionComponentDeleteAsync(System.Data.DataSet dsChanges, int iConnectionDefinitionID, string strDealerCode, object userState) {
            // The delete callback is built on the first asynchronous component delete and kept in
            // its field.
            if ((this.ConnectionDefinitionComponentDeleteOperationCompleted == null)) {
                this.ConnectionDefinitionComponentDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionComponentDeleteOperationCompleted);
            }
            // Starts the component delete without blocking, with the cached callback and the
            // caller's token.
            this.InvokeAsync("ConnectionDefinitionComponentDelete", new object[] {
                        dsChanges,
                        iConnectionDefinitionID,
                        strDealerCode}, this.ConnectionDefinitionComponentDeleteOperationCompleted, userState);
        }
    }
}

#pragma warning restore 1591
