/*
 * Client-side SOAP calls for contacts and their communication details, communication types, file
 * formats, customer categories, customer reports, outstanding amounts and customer bank accounts.
 * Each operation follows one pattern: a blocking method that passes its arguments to Invoke and
 * casts the first result, a short Async overload that adds a null state, a longer Async overload
 * that lazily builds a cached SendOrPostCallback and calls InvokeAsync, and a private completion
 * method that wraps InvokeCompletedEventArgs in a typed args object and raises the matching event
 * declared in the other part of this partial class. The per-operation callback fields and those
 * events are the only state these methods share besides the base proxy settings. For an
 * asynchronous call, subscribe to the event first, then start the call.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The SOAP action, both namespaces, literal use and wrapped style must match the service
        /// contract exactly. In wrapped style the request element is named after the operation, and
        /// each parameter name becomes a child element. Renaming a parameter here therefore changes
        /// the XML on the wire, and the server would no longer bind that value.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactCommunicationSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactCommunicationSelect(string Table, int ContactID, string strDealerCode) {
            // Invoke finds this method's SOAP metadata by the name in the string, so the string
            // must stay equal to the C# method name. The array must list the arguments in the same
            // order as the signature. A SOAP fault from the server comes back as a SoapException,
            // and a transport failure as a WebException. This call blocks until the response
            // arrives or the proxy Timeout expires.
            object[] results = this.Invoke("ContactCommunicationSelect", new object[] {
                        Table,
                        ContactID,
                        strDealerCode});
            // results[0] is the operation's return value. The cast throws InvalidCastException if
            // the response deserialises to another type, and a null result passes through as null.
            // Callers must therefore handle a null DataSet as well as an empty one.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This overload passes a null userState, so a second call made before the first completes
        /// counts as a duplicate state and is rejected.
        /// </summary>
        public void ContactCommunicationSelectAsync(string Table, int ContactID, string strDealerCode) {
            // Delegates to the four-argument overload, so the callback setup and the InvokeAsync
            // call live in one place. Table, ContactID and strDealerCode are forwarded unchanged.
            this.ContactCommunicationSelectAsync(Table, ContactID, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback delegate is built on first use and then reused for every later call of this
        /// operation. InvokeAsync captures the synchronization context of the calling thread, so on
        /// a UI thread the completion is raised back on that thread. Each overlapping call needs
        /// its own userState; reusing one that is still pending makes InvokeAsync throw
        /// ArgumentException.
        /// </summary>
        public void ContactCommunicationSelectAsync(string Table, int ContactID, string strDealerCode, object userState) {
            // The delegate is created on the first asynchronous call only. If two threads reach
            // this check together, each may build one, and either works because both wrap the same
            // completion method.
            if ((this.ContactCommunicationSelectOperationCompleted == null)) {
                this.ContactCommunicationSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactCommunicationSelectOperationCompleted);
            }
            // The array repeats the synchronous call's order: Table, ContactID, strDealerCode.
            // InvokeAsync returns at once, and the response is later handed to the cached callback
            // together with userState.
            this.InvokeAsync("ContactCommunicationSelect", new object[] {
                        Table,
                        ContactID,
                        strDealerCode}, this.ContactCommunicationSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no handler subscribed, the result, any error and any cancellation are all dropped
        /// silently. A failed background call then leaves no trace.
        /// </summary>
        private void OnContactCommunicationSelectOperationCompleted(object arg) {
            // The arguments are cast and wrapped only when a handler is subscribed, so otherwise
            // no event-args object is built.
            if ((this.ContactCommunicationSelectCompleted != null)) {
                // The framework always hands this callback an InvokeCompletedEventArgs. Its
                // Results array holds the return value at index 0, just as the synchronous path
                // does.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are forwarded unchanged, so a handler must check
                // Error and Cancelled before it relies on the results.
                this.ContactCommunicationSelectCompleted(this, new ContactCommunicationSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding as ContactCommunicationSelect. The SOAP action is the shared namespace plus
        /// the operation name, and the wrapped request holds ContactID and strDealerCode as child
        /// elements in that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactSelect(int ContactID, string strDealerCode) {
            object[] results = this.Invoke("ContactSelect", new object[] {
                        ContactID,
                        strDealerCode});
            // The operation has no out or ref parameters, so results holds one entry, the returned
            // DataSet, at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This overload supplies no state. When several ContactSelect calls run, a handler
        /// therefore cannot tell from UserState which call a completion belongs to.
        /// </summary>
        public void ContactSelectAsync(int ContactID, string strDealerCode) {
            this.ContactSelectAsync(ContactID, strDealerCode, null);
        }
        
        public void ContactSelectAsync(int ContactID, string strDealerCode, object userState) {
            // Each operation keeps its own callback field. ContactSelect completions therefore go
            // only to OnContactSelectOperationCompleted, even though every operation shares this
            // one proxy instance.
            if ((this.ContactSelectOperationCompleted == null)) {
                this.ContactSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactSelectOperationCompleted);
            }
            // Control returns to the caller straight after this line. The result arrives later
            // through OnContactSelectOperationCompleted, not as a return value.
            this.InvokeAsync("ContactSelect", new object[] {
                        ContactID,
                        strDealerCode}, this.ContactSelectOperationCompleted, userState);
        }
        
        private void OnContactSelectOperationCompleted(object arg) {
            if ((this.ContactSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // This proxy is passed as the sender, so one handler attached to several proxies
                // can tell them apart by the sender.
                this.ContactSelectCompleted(this, new ContactSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Four parameters become four child elements of the wrapped request, in this order:
        /// OwnerID, ObjectTypeID, bPrimaryContact, strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactList(int OwnerID, int ObjectTypeID, bool bPrimaryContact, string strDealerCode) {
            // bPrimaryContact is serialised as an XML Schema boolean, so the request carries the
            // text true or false, not 1 or 0.
            object[] results = this.Invoke("ContactList", new object[] {
                        OwnerID,
                        ObjectTypeID,
                        bPrimaryContact,
                        strDealerCode});
            // A DataSet with no tables or no rows is a valid result here. Only a failed call
            // raises an exception.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all four values with a null state to the five-argument overload.
        /// </summary>
        public void ContactListAsync(int OwnerID, int ObjectTypeID, bool bPrimaryContact, string strDealerCode) {
            this.ContactListAsync(OwnerID, ObjectTypeID, bPrimaryContact, strDealerCode, null);
        }
        
        public void ContactListAsync(int OwnerID, int ObjectTypeID, bool bPrimaryContact, string strDealerCode, object userState) {
            // The lazily created delegate stays in its field for the life of this proxy and is
            // reused by every later ContactListAsync call.
            if ((this.ContactListOperationCompleted == null)) {
                this.ContactListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactListOperationCompleted);
            }
            // The array holds objects, so swapping two entries, such as ObjectTypeID and
            // bPrimaryContact, still compiles. The mismatch shows up only when the request is
            // serialised or read by the server.
            this.InvokeAsync("ContactList", new object[] {
                        OwnerID,
                        ObjectTypeID,
                        bPrimaryContact,
                        strDealerCode}, this.ContactListOperationCompleted, userState);
        }
        
        private void OnContactListOperationCompleted(object arg) {
            if ((this.ContactListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed ContactListCompletedEventArgs receives the raw Results array along
                // with Error, Cancelled and UserState, all taken from the same
                // InvokeCompletedEventArgs.
                this.ContactListCompleted(this, new ContactListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ContactSelectAll below takes the same three parameters. The two operations differ only
        /// in their operation name, so the SOAP action is the only thing that tells the server
        /// which query to run.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactSelectAllWithoutPrimaryContact", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactSelectAllWithoutPrimaryContact(int iOwnerID, int iObjectTypeID, string strDealerCode) {
            // iOwnerID and iObjectTypeID are sent as two int elements, followed by strDealerCode.
            object[] results = this.Invoke("ContactSelectAllWithoutPrimaryContact", new object[] {
                        iOwnerID,
                        iObjectTypeID,
                        strDealerCode});
            // The result is cast to DataSet, just as in the other list operations.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ContactSelectAllWithoutPrimaryContactAsync(int iOwnerID, int iObjectTypeID, string strDealerCode) {
            // Passes a null state, so completions of overlapping calls carry no state that tells
            // them apart.
            this.ContactSelectAllWithoutPrimaryContactAsync(iOwnerID, iObjectTypeID, strDealerCode, null);
        }
        
        public void ContactSelectAllWithoutPrimaryContactAsync(int iOwnerID, int iObjectTypeID, string strDealerCode, object userState) {
            // Like the other operations, the callback is built once per proxy and then reused.
            if ((this.ContactSelectAllWithoutPrimaryContactOperationCompleted == null)) {
                this.ContactSelectAllWithoutPrimaryContactOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactSelectAllWithoutPrimaryContactOperationCompleted);
            }
            // The argument order must match the synchronous ContactSelectAllWithoutPrimaryContact
            // array, which is iOwnerID, iObjectTypeID, then strDealerCode.
            this.InvokeAsync("ContactSelectAllWithoutPrimaryContact", new object[] {
                        iOwnerID,
                        iObjectTypeID,
                        strDealerCode}, this.ContactSelectAllWithoutPrimaryContactOperationCompleted, userState);
        }
        
        private void OnContactSelectAllWithoutPrimaryContactOperationCompleted(object arg) {
            if ((this.ContactSelectAllWithoutPrimaryContactCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // This raises ContactSelectAllWithoutPrimaryContactCompleted, not
                // ContactSelectAllCompleted, so a handler for one of these two similar operations
                // never sees results from the other.
                this.ContactSelectAllWithoutPrimaryContactCompleted(this, new ContactSelectAllWithoutPrimaryContactCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same three parameters as ContactSelectAllWithoutPrimaryContact, but a different SOAP
        /// action, so the server dispatches it to a separate operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactSelectAll", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactSelectAll(int iOwnerID, int iObjectTypeID, string strDealerCode) {
            // The operation name string and the SOAP action above both use ContactSelectAll. If
            // the two are changed separately, they no longer describe the same call.
            object[] results = this.Invoke("ContactSelectAll", new object[] {
                        iOwnerID,
                        iObjectTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ContactSelectAllAsync(int iOwnerID, int iObjectTypeID, string strDealerCode) {
            // Forwards the three values with a null state.
            this.ContactSelectAllAsync(iOwnerID, iObjectTypeID, strDealerCode, null);
        }
        
        public void ContactSelectAllAsync(int iOwnerID, int iObjectTypeID, string strDealerCode, object userState) {
            // The callback is created lazily and cached in its own field, as for every operation
            // in this class.
            if ((this.ContactSelectAllOperationCompleted == null)) {
                this.ContactSelectAllOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactSelectAllOperationCompleted);
            }
            // Sends iOwnerID, iObjectTypeID and strDealerCode in the same order as the synchronous
            // ContactSelectAll.
            this.InvokeAsync("ContactSelectAll", new object[] {
                        iOwnerID,
                        iObjectTypeID,
                        strDealerCode}, this.ContactSelectAllOperationCompleted, userState);
        }
        
        private void OnContactSelectAllOperationCompleted(object arg) {
            // With no handler subscribed, the completed call is dropped here.
            if ((this.ContactSelectAllCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ContactSelectAllCompleted(this, new ContactSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A DataSet parameter is written with its schema and its data as a diffgram. The diffgram
        /// keeps each row's state, so the server can tell added, modified and deleted rows apart.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactUpdate(System.Data.DataSet DS, string ObjectType, string strDealerCode) {
            // The diffgram reflects DS as it is now. If AcceptChanges has already run on DS, every
            // row is sent as unchanged.
            object[] results = this.Invoke("ContactUpdate", new object[] {
                        DS,
                        ObjectType,
                        strDealerCode});
            // The returned DataSet is a new object built from the response, not the DS instance
            // that was passed in. Callers that need the server's keys or values must use this
            // return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ContactUpdateAsync(System.Data.DataSet DS, string ObjectType, string strDealerCode) {
            // Forwards DS, ObjectType and strDealerCode with a null state to the four-argument
            // overload.
            this.ContactUpdateAsync(DS, ObjectType, strDealerCode, null);
        }
        
        /// <summary>
        /// Overlapping saves need distinct userState objects. With the same state object the second
        /// save is refused before anything is sent.
        /// </summary>
        public void ContactUpdateAsync(System.Data.DataSet DS, string ObjectType, string strDealerCode, object userState) {
            if ((this.ContactUpdateOperationCompleted == null)) {
                // The cached callback for ContactUpdate is created on the first asynchronous save
                // only.
                this.ContactUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactUpdateOperationCompleted);
            }
            // ObjectType travels as a string element between DS and strDealerCode, matching the
            // order of the synchronous ContactUpdate.
            this.InvokeAsync("ContactUpdate", new object[] {
                        DS,
                        ObjectType,
                        strDealerCode}, this.ContactUpdateOperationCompleted, userState);
        }
        
        private void OnContactUpdateOperationCompleted(object arg) {
            if ((this.ContactUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The saved DataSet, if any, is inside invokeArgs.Results. A handler reads it from
                // the event args, not from the DS that was passed to ContactUpdateAsync.
                this.ContactUpdateCompleted(this, new ContactUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The wrapped request holds iOwnerID, iObjectTypeID and strDealerCode as child elements,
        /// in that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactCommunicationForOwner", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactCommunicationForOwner(int iOwnerID, int iObjectTypeID, string strDealerCode) {
            // Same argument shape as ContactSelectAll, but a separate operation with its own SOAP
            // action and its own result.
            object[] results = this.Invoke("ContactCommunicationForOwner", new object[] {
                        iOwnerID,
                        iObjectTypeID,
                        strDealerCode});
            // The result is the DataSet at index 0. Null passes through the cast as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ContactCommunicationForOwnerAsync(int iOwnerID, int iObjectTypeID, string strDealerCode) {
            // Forwards the three values with a null state.
            this.ContactCommunicationForOwnerAsync(iOwnerID, iObjectTypeID, strDealerCode, null);
        }
        
        public void ContactCommunicationForOwnerAsync(int iOwnerID, int iObjectTypeID, string strDealerCode, object userState) {
            // Lazily builds the callback for this operation and reuses it on later calls.
            if ((this.ContactCommunicationForOwnerOperationCompleted == null)) {
                this.ContactCommunicationForOwnerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactCommunicationForOwnerOperationCompleted);
            }
            // The array order here must match the synchronous ContactCommunicationForOwner array
            // exactly.
            this.InvokeAsync("ContactCommunicationForOwner", new object[] {
                        iOwnerID,
                        iObjectTypeID,
                        strDealerCode}, this.ContactCommunicationForOwnerOperationCompleted, userState);
        }
        
        private void OnContactCommunicationForOwnerOperationCompleted(object arg) {
            if ((this.ContactCommunicationForOwnerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState come from the same InvokeCompletedEventArgs as
                // the results, so they describe this one call.
                this.ContactCommunicationForOwnerCompleted(this, new ContactCommunicationForOwnerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name and its misspelling are part of the service contract. The SOAP
        /// action, the Invoke string and the method name must all keep this exact spelling, or the
        /// server will not match the call.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactWithMarketingFalgsUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ContactWithMarketingFalgsUpdate(int iOwnerID, bool bMarketingStatus, string strDealerCode) {
            // iOwnerID is sent as an int and bMarketingStatus as an XML Schema boolean, both ahead
            // of strDealerCode.
            object[] results = this.Invoke("ContactWithMarketingFalgsUpdate", new object[] {
                        iOwnerID,
                        bMarketingStatus,
                        strDealerCode});
            // Unlike the DataSet operations, this unboxes the result. A missing or null result
            // throws NullReferenceException instead of returning false.
            return ((bool)(results[0]));
        }
        
        public void ContactWithMarketingFalgsUpdateAsync(int iOwnerID, bool bMarketingStatus, string strDealerCode) {
            // Forwards to the four-argument overload with a null state.
            this.ContactWithMarketingFalgsUpdateAsync(iOwnerID, bMarketingStatus, strDealerCode, null);
        }
        
        public void ContactWithMarketingFalgsUpdateAsync(int iOwnerID, bool bMarketingStatus, string strDealerCode, object userState) {
            // The callback field for this operation is set on first use and kept afterwards.
            if ((this.ContactWithMarketingFalgsUpdateOperationCompleted == null)) {
                this.ContactWithMarketingFalgsUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactWithMarketingFalgsUpdateOperationCompleted);
            }
            // The bool return value is not available here. It reaches the caller only through the
            // ContactWithMarketingFalgsUpdateCompleted event.
            this.InvokeAsync("ContactWithMarketingFalgsUpdate", new object[] {
                        iOwnerID,
                        bMarketingStatus,
                        strDealerCode}, this.ContactWithMarketingFalgsUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Subscribe before starting the call. The completion is posted later, and a handler added
        /// after it fires never sees the result.
        /// </summary>
        private void OnContactWithMarketingFalgsUpdateOperationCompleted(object arg) {
            if ((this.ContactWithMarketingFalgsUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bool result stays boxed inside the Results array handed to the event args.
                // Nothing is unboxed here, so a null result does not throw at this point.
                this.ContactWithMarketingFalgsUpdateCompleted(this, new ContactWithMarketingFalgsUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// FileFormatList below has the same int-and-string signature. The operation name alone
        /// decides which list the server returns.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommunicationTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommunicationTypeList(int iID, string strDealerCode) {
            // iID and strDealerCode become the two child elements of the request, in that order.
            object[] results = this.Invoke("CommunicationTypeList", new object[] {
                        iID,
                        strDealerCode});
            // The operation returns one DataSet at index 0 of results.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommunicationTypeListAsync(int iID, string strDealerCode) {
            // Forwards iID and strDealerCode with a null state.
            this.CommunicationTypeListAsync(iID, strDealerCode, null);
        }
        
        public void CommunicationTypeListAsync(int iID, string strDealerCode, object userState) {
            // The callback is created on the first asynchronous call and reused after that.
            if ((this.CommunicationTypeListOperationCompleted == null)) {
                this.CommunicationTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommunicationTypeListOperationCompleted);
            }
            // The array order matches the synchronous CommunicationTypeList call.
            this.InvokeAsync("CommunicationTypeList", new object[] {
                        iID,
                        strDealerCode}, this.CommunicationTypeListOperationCompleted, userState);
        }
        
        private void OnCommunicationTypeListOperationCompleted(object arg) {
            if ((this.CommunicationTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CommunicationTypeListCompleted with this proxy as sender and the state
                // the call was started with.
                this.CommunicationTypeListCompleted(this, new CommunicationTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding and argument shape as CommunicationTypeList, but a distinct SOAP action and
        /// a distinct completion event.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FileFormatList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FileFormatList(int iID, string strDealerCode) {
            // iID is sent as an int element, followed by strDealerCode.
            object[] results = this.Invoke("FileFormatList", new object[] {
                        iID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void FileFormatListAsync(int iID, string strDealerCode) {
            // Forwards to the three-argument overload with a null state.
            this.FileFormatListAsync(iID, strDealerCode, null);
        }
        
        public void FileFormatListAsync(int iID, string strDealerCode, object userState) {
            // Lazily builds the FileFormatList callback, as for every other operation.
            if ((this.FileFormatListOperationCompleted == null)) {
                this.FileFormatListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileFormatListOperationCompleted);
            }
            // The request starts here and completes later through
            // OnFileFormatListOperationCompleted.
            this.InvokeAsync("FileFormatList", new object[] {
                        iID,
                        strDealerCode}, this.FileFormatListOperationCompleted, userState);
        }
        
        private void OnFileFormatListOperationCompleted(object arg) {
            if ((this.FileFormatListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Only FileFormatListCompleted is raised. Handlers of other list events in this
                // class do not see this result.
                this.FileFormatListCompleted(this, new FileFormatListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The wrapped request holds iID, sCustomerType and strDealerCode. sCustomerType is a
        /// string element between the two others.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCategoryList(int iID, string sCustomerType, string strDealerCode) {
            // sCustomerType is passed as text. A null value is serialised by the framework, not
            // checked here.
            object[] results = this.Invoke("CustomerCategoryList", new object[] {
                        iID,
                        sCustomerType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerCategoryListAsync(int iID, string sCustomerType, string strDealerCode) {
            // Forwards the three values with a null state.
            this.CustomerCategoryListAsync(iID, sCustomerType, strDealerCode, null);
        }
        
        public void CustomerCategoryListAsync(int iID, string sCustomerType, string strDealerCode, object userState) {
            // The cached callback is specific to CustomerCategoryList.
            if ((this.CustomerCategoryListOperationCompleted == null)) {
                this.CustomerCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCategoryListOperationCompleted);
            }
            // The array order must mirror the synchronous CustomerCategoryList array: iID,
            // sCustomerType, strDealerCode.
            this.InvokeAsync("CustomerCategoryList", new object[] {
                        iID,
                        sCustomerType,
                        strDealerCode}, this.CustomerCategoryListOperationCompleted, userState);
        }
        
        private void OnCustomerCategoryListOperationCompleted(object arg) {
            if ((this.CustomerCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerCategoryListCompleted(this, new CustomerCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// dsChanges is written as schema plus diffgram, so only the row states it carries tell the
        /// server what changed.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCategorySave(System.Data.DataSet dsChanges, string sCustomertypeID, string strDealerCode) {
            // sCustomertypeID is typed as a string, so a numeric id has to be converted to text
            // before this call.
            object[] results = this.Invoke("CustomerCategorySave", new object[] {
                        dsChanges,
                        sCustomertypeID,
                        strDealerCode});
            // The saved data comes back as a new DataSet. Merge it into the caller's copy if that
            // copy must reflect server-side values.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerCategorySaveAsync(System.Data.DataSet dsChanges, string sCustomertypeID, string strDealerCode) {
            // Forwards dsChanges, sCustomertypeID and strDealerCode with a null state.
            this.CustomerCategorySaveAsync(dsChanges, sCustomertypeID, strDealerCode, null);
        }
        
        public void CustomerCategorySaveAsync(System.Data.DataSet dsChanges, string sCustomertypeID, string strDealerCode, object userState) {
            // Builds the save callback once and reuses it for every later asynchronous save on
            // this proxy.
            if ((this.CustomerCategorySaveOperationCompleted == null)) {
                this.CustomerCategorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCategorySaveOperationCompleted);
            }
            // The result of the save is delivered only through CustomerCategorySaveCompleted, not
            // returned here.
            this.InvokeAsync("CustomerCategorySave", new object[] {
                        dsChanges,
                        sCustomertypeID,
                        strDealerCode}, this.CustomerCategorySaveOperationCompleted, userState);
        }
        
        private void OnCustomerCategorySaveOperationCompleted(object arg) {
            if ((this.CustomerCategorySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A handler that needs the saved DataSet reads it from the event args. Error must
                // be checked first, because a failed save produces no usable result.
                this.CustomerCategorySaveCompleted(this, new CustomerCategorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// bActive is a string here, not a bool, so the caller passes its text form. AccManager is
        /// the only int among the six values.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerReport(string Name, string CompanyName, string PostCode, string bActive, string DealerCode, int AccManager) {
            // All six values go in declaration order. Swapping two of the string arguments
            // compiles fine but sends each value under the wrong element.
            object[] results = this.Invoke("CustomerReport", new object[] {
                        Name,
                        CompanyName,
                        PostCode,
                        bActive,
                        DealerCode,
                        AccManager});
            // The report comes back as a single DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerReportAsync(string Name, string CompanyName, string PostCode, string bActive, string DealerCode, int AccManager) {
            // The six-argument overload adds a null state and forwards all values in declaration
            // order.
            this.CustomerReportAsync(Name, CompanyName, PostCode, bActive, DealerCode, AccManager, null);
        }
        
        public void CustomerReportAsync(string Name, string CompanyName, string PostCode, string bActive, string DealerCode, int AccManager, object userState) {
            // The report callback is created on first use only.
            if ((this.CustomerReportOperationCompleted == null)) {
                this.CustomerReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerReportOperationCompleted);
            }
            // The seventh argument of the overload, userState, is not part of the request. Only
            // the six values in this array are sent.
            this.InvokeAsync("CustomerReport", new object[] {
                        Name,
                        CompanyName,
                        PostCode,
                        bActive,
                        DealerCode,
                        AccManager}, this.CustomerReportOperationCompleted, userState);
        }
        
        private void OnCustomerReportOperationCompleted(object arg) {
            if ((this.CustomerReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The report result, error and cancellation flag all travel together in
                // CustomerReportCompletedEventArgs.
                this.CustomerReportCompleted(this, new CustomerReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The dealer code element is named DealerCode here, not strDealerCode as in most other
        /// operations, because the parameter name sets the element name on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerOutstandingAmountDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerOutstandingAmountDetail(int CustomerID, string DealerCode) {
            // CustomerID is sent as an int element, followed by DealerCode.
            object[] results = this.Invoke("CustomerOutstandingAmountDetail", new object[] {
                        CustomerID,
                        DealerCode});
            // The detail comes back as a DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerOutstandingAmountDetailAsync(int CustomerID, string DealerCode) {
            // Forwards CustomerID and DealerCode with a null state.
            this.CustomerOutstandingAmountDetailAsync(CustomerID, DealerCode, null);
        }
        
        public void CustomerOutstandingAmountDetailAsync(int CustomerID, string DealerCode, object userState) {
            // Builds and caches the callback for this operation only.
            if ((this.CustomerOutstandingAmountDetailOperationCompleted == null)) {
                this.CustomerOutstandingAmountDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerOutstandingAmountDetailOperationCompleted);
            }
            // The array order matches the synchronous CustomerOutstandingAmountDetail call.
            this.InvokeAsync("CustomerOutstandingAmountDetail", new object[] {
                        CustomerID,
                        DealerCode}, this.CustomerOutstandingAmountDetailOperationCompleted, userState);
        }
        
        private void OnCustomerOutstandingAmountDetailOperationCompleted(object arg) {
            if ((this.CustomerOutstandingAmountDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerOutstandingAmountDetailCompleted with the forwarded error,
                // cancellation and state values.
                this.CustomerOutstandingAmountDetailCompleted(this, new CustomerOutstandingAmountDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The parameter names are element names on the wire, so BankSortCord must keep this
        /// spelling to match the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExistingBankDetailsFor", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExistingBankDetailsFor(string BankSortCord, string AccountNumber, string strDealerCode) {
            // The sort code and account number are sent in the clear as ordinary SOAP elements in
            // the request body, unless the proxy Url uses https.
            object[] results = this.Invoke("ExistingBankDetailsFor", new object[] {
                        BankSortCord,
                        AccountNumber,
                        strDealerCode});
            // Whatever matching records the server finds arrive as a DataSet. An empty DataSet and
            // a null result are both possible outcomes for the caller to handle.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExistingBankDetailsForAsync(string BankSortCord, string AccountNumber, string strDealerCode) {
            // Forwards the sort code, account number and dealer code with a null state.
            this.ExistingBankDetailsForAsync(BankSortCord, AccountNumber, strDealerCode, null);
        }
        
        public void ExistingBankDetailsForAsync(string BankSortCord, string AccountNumber, string strDealerCode, object userState) {
            // The callback field is set on the first asynchronous lookup and reused afterwards.
            if ((this.ExistingBankDetailsForOperationCompleted == null)) {
                this.ExistingBankDetailsForOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExistingBankDetailsForOperationCompleted);
            }
            // The sort code comes first and the account number second, as in the synchronous call.
            // Both are strings, so a swap would compile and silently send each value under the
            // other's element.
            this.InvokeAsync("ExistingBankDetailsFor", new object[] {
                        BankSortCord,
                        AccountNumber,
                        strDealerCode}, this.ExistingBankDetailsForOperationCompleted, userState);
        }
        
        private void OnExistingBankDetailsForOperationCompleted(object arg) {
            if ((this.ExistingBankDetailsForCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The lookup result reaches handlers only through ExistingBankDetailsForCompleted.
                this.ExistingBankDetailsForCompleted(this, new ExistingBankDetailsForCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The wrapped request holds CustomerID as an int element and strDealerCode as a string
        /// element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCustomerBankAccount", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCustomerBankAccount(int CustomerID, string strDealerCode) {
            // Same argument shape as CustomerOutstandingAmountDetail, but with the strDealerCode
            // element name and a different SOAP action.
            object[] results = this.Invoke("ListCustomerBankAccount", new object[] {
                        CustomerID,
                        strDealerCode});
            // The customer's bank accounts come back as a DataSet at index 0 of results.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The null userState means a second lookup started before the first completes is rejected
        /// as a duplicate.
        /// </summary>
        public void ListCustomerBankAccountAsync(int CustomerID, string strDealerCode) {
            // Forwards CustomerID and strDealerCode with a null state to the three-argument
            // overload.
            this.ListCustomerBankAccountAsync(CustomerID, strDealerCode, null);
        }
    }
}
