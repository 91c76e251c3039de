/*
 * Calls remote SOAP operations for mail-merge types, templates and fields, communication history
 * and call views. Each operation has one blocking method and a pair of event-based asynchronous
 * methods. A blocking method packs its arguments into an object array in parameter order and
 * passes it to the inherited Invoke under the operation's own name. It then unboxes element 0 of
 * the returned array as its result. An asynchronous method hands the same array to InvokeAsync
 * with a per-operation SendOrPostCallback kept in a private field, and the matching
 * On...OperationCompleted handler turns the reply into a typed event-args object and raises the
 * public ...Completed event.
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
        /// Completion delegate for MailMergeTypeListAsync, pointing at
        /// OnMailMergeTypeListOperationCompleted. It stays null until the first asynchronous call
        /// creates it, and the same instance is then reused.
        /// </summary>
        private System.Threading.SendOrPostCallback MailMergeTypeListOperationCompleted;

        /// <summary>
        /// Completion delegate for MailMergeFieldListAsync; created on first use and pointing at
        /// OnMailMergeFieldListOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback MailMergeFieldListOperationCompleted;

        /// <summary>
        /// Completion delegate for SaveMailMergeTemplateFieldConfigurationAsync; created on first
        /// use and pointing at OnSaveMailMergeTemplateFieldConfigurationOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback SaveMailMergeTemplateFieldConfigurationOperationCompleted;

        /// <summary>
        /// Completion delegate for GetMailMergeTemplateFieldsAsync; created on first use and
        /// pointing at OnGetMailMergeTemplateFieldsOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback GetMailMergeTemplateFieldsOperationCompleted;

        /// <summary>
        /// Completion delegate for DeleteMailMergeTemplateFieldsAsync; created on first use and
        /// pointing at OnDeleteMailMergeTemplateFieldsOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback DeleteMailMergeTemplateFieldsOperationCompleted;

        /// <summary>
        /// Completion delegate for DeleteMailMergeTemplateAsync; created on first use and pointing
        /// at OnDeleteMailMergeTemplateOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback DeleteMailMergeTemplateOperationCompleted;

        /// <summary>
        /// Completion delegate for MailMergeTemplateSearchForChannelCustomerTypeListAsync; created
        /// on first use and pointing at its On...OperationCompleted handler.
        /// </summary>
        private System.Threading.SendOrPostCallback MailMergeTemplateSearchForChannelCustomerTypeListOperationCompleted;

        /// <summary>
        /// Completion delegate for CustomerCommunocationHistoryListAsync. The spelling is kept as
        /// written because it has to match the handler and operation names used below.
        /// </summary>
        private System.Threading.SendOrPostCallback CustomerCommunocationHistoryListOperationCompleted;

        /// <summary>
        /// Completion delegate for LeadCommunicationHistoryListAsync; created on first use and
        /// pointing at OnLeadCommunicationHistoryListOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback LeadCommunicationHistoryListOperationCompleted;

        /// <summary>
        /// Completion delegate for CallViewUpdateAsync; created on first use and pointing at
        /// OnCallViewUpdateOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback CallViewUpdateOperationCompleted;

        /// <summary>
        /// Completion delegate for CallViewListAsync; created on first use and pointing at
        /// OnCallViewListOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback CallViewListOperationCompleted;

        /// <summary>
        /// Completion delegate for CommunicationHistoryListAsync; created on first use and pointing
        /// at OnCommunicationHistoryListOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback CommunicationHistoryListOperationCompleted;
        
        /// <remarks/>
        public event MailMergeTypeListCompletedEventHandler MailMergeTypeListCompleted;
        
        /// <remarks/>
        public event MailMergeFieldListCompletedEventHandler MailMergeFieldListCompleted;
        
        /// <remarks/>
        public event SaveMailMergeTemplateFieldConfigurationCompletedEventHandler SaveMailMergeTemplateFieldConfigurationCompleted;
        
        /// <remarks/>
        public event GetMailMergeTemplateFieldsCompletedEventHandler GetMailMergeTemplateFieldsCompleted;
        
        /// <remarks/>
        public event DeleteMailMergeTemplateFieldsCompletedEventHandler DeleteMailMergeTemplateFieldsCompleted;
        
        /// <remarks/>
        public event DeleteMailMergeTemplateCompletedEventHandler DeleteMailMergeTemplateCompleted;
        
        /// <remarks/>
        public event MailMergeTemplateSearchForChannelCustomerTypeListCompletedEventHandler MailMergeTemplateSearchForChannelCustomerTypeListCompleted;
        
        /// <remarks/>
        public event CustomerCommunocationHistoryListCompletedEventHandler CustomerCommunocationHistoryListCompleted;
        
        /// <remarks/>
        public event LeadCommunicationHistoryListCompletedEventHandler LeadCommunicationHistoryListCompleted;
        
        /// <remarks/>
        public event CallViewUpdateCompletedEventHandler CallViewUpdateCompleted;
        
        /// <remarks/>
        public event CallViewListCompletedEventHandler CallViewListCompleted;
        
        /// <remarks/>
        public event CommunicationHistoryListCompletedEventHandler CommunicationHistoryListCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MailMergeTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MailMergeTypeList(int intMailMergeTypeID, string strDealerCode) {
            // Invoke looks up this class's method by the given name and serializes the array items
            // as wrapped literal child elements named after that method's parameters. It posts the
            // request to Url and blocks until the reply arrives. A SOAP fault surfaces as a
            // SoapException and an HTTP-level failure as a WebException, so neither is seen as a
            // return value.
            object[] results = this.Invoke("MailMergeTypeList", new object[] {
                        intMailMergeTypeID,
                        strDealerCode});
            // Element 0 of the reply array is the operation's return value, already deserialized
            // as a DataSet because the method signature declares that type. A null reply passes
            // through the cast as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MailMergeTypeListAsync(int intMailMergeTypeID, string strDealerCode) {
            // Forwards with a null userState. Completions started through this overload therefore
            // carry no token, so overlapping calls cannot be told apart in the event args or
            // cancelled one by one with CancelAsync.
            this.MailMergeTypeListAsync(intMailMergeTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MailMergeTypeListAsync(int intMailMergeTypeID, string strDealerCode, object userState) {
            // Building the delegate only when the field is null means repeated asynchronous calls
            // share one callback instance instead of allocating a new one each time.
            if ((this.MailMergeTypeListOperationCompleted == null)) {
                this.MailMergeTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMailMergeTypeListOperationCompleted);
            }
            // InvokeAsync returns at once and the HTTP exchange runs in the background. The
            // callback is posted through the SynchronizationContext that was current when this
            // line ran, so in a UI application the completion handler runs on the thread that
            // started the call.
            this.InvokeAsync("MailMergeTypeList", new object[] {
                        intMailMergeTypeID,
                        strDealerCode}, this.MailMergeTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished asynchronous call, whether it succeeded, failed or was cancelled.
        /// With no subscriber on MailMergeTypeListCompleted the outcome, including any error, is
        /// silently dropped.
        /// </summary>
        private void OnMailMergeTypeListOperationCompleted(object arg) {
            if ((this.MailMergeTypeListCompleted != null)) {
                // The base class passes an InvokeCompletedEventArgs as the single object argument
                // of a SendOrPostCallback, so a cast is needed to reach its members.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied unchanged into the typed
                // args. When Error is set or Cancelled is true, Results does not hold a usable
                // reply, and subscribers need to check those first.
                this.MailMergeTypeListCompleted(this, new MailMergeTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MailMergeFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MailMergeFieldList(int intMailMergeTypeID, int intTemplateID, string strDealerCode) {
            // Three values go out in the order type id, template id, dealer code. Swapping the two
            // ints would still compile and be sent, because both are int, but the server would
            // read them under the wrong element names.
            object[] results = this.Invoke("MailMergeFieldList", new object[] {
                        intMailMergeTypeID,
                        intTemplateID,
                        strDealerCode});
            // Returns element 0 as a DataSet; the shape of its tables is set by the server, and
            // nothing here checks it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MailMergeFieldListAsync(int intMailMergeTypeID, int intTemplateID, string strDealerCode) {
            // Passes null as userState, so this call cannot be matched to its completion by token.
            this.MailMergeFieldListAsync(intMailMergeTypeID, intTemplateID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MailMergeFieldListAsync(int intMailMergeTypeID, int intTemplateID, string strDealerCode, object userState) {
            // Lazily creates the shared completion delegate for this operation on the first
            // asynchronous call.
            if ((this.MailMergeFieldListOperationCompleted == null)) {
                this.MailMergeFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMailMergeFieldListOperationCompleted);
            }
            // Sends the same three values in the same order as the blocking MailMergeFieldList, so
            // both paths produce identical requests.
            this.InvokeAsync("MailMergeFieldList", new object[] {
                        intMailMergeTypeID,
                        intTemplateID,
                        strDealerCode}, this.MailMergeFieldListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the completion to MailMergeFieldListCompleted only when a handler is attached;
        /// otherwise the reply is discarded.
        /// </summary>
        private void OnMailMergeFieldListOperationCompleted(object arg) {
            if ((this.MailMergeFieldListCompleted != null)) {
                // Casts the posted argument back to the base-class completion args that carry the
                // reply, the error and the caller's token.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the four completion values in MailMergeFieldListCompletedEventArgs, which
                // subscribers read to get the DataSet or the error.
                this.MailMergeFieldListCompleted(this, new MailMergeFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveMailMergeTemplateFieldConfiguration" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveMailMergeTemplateFieldConfiguration(System.Data.DataSet dsChanges, int intTemplateID, string strDealerCode) {
            // A DataSet argument is written through its IXmlSerializable implementation as a
            // schema followed by a diffgram. The row states and original values in dsChanges
            // therefore reach the server along with the current values.
            object[] results = this.Invoke("SaveMailMergeTemplateFieldConfiguration", new object[] {
                        dsChanges,
                        intTemplateID,
                        strDealerCode});
            // The int reply is unboxed from element 0. Its meaning is set by the server, and this
            // method passes it on without interpreting it.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SaveMailMergeTemplateFieldConfigurationAsync(System.Data.DataSet dsChanges, int intTemplateID, string strDealerCode) {
            // Forwards with a null userState to the overload that takes one.
            this.SaveMailMergeTemplateFieldConfigurationAsync(dsChanges, intTemplateID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveMailMergeTemplateFieldConfigurationAsync(System.Data.DataSet dsChanges, int intTemplateID, string strDealerCode, object userState) {
            // Creates the completion delegate once; later save calls reuse it.
            if ((this.SaveMailMergeTemplateFieldConfigurationOperationCompleted == null)) {
                this.SaveMailMergeTemplateFieldConfigurationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveMailMergeTemplateFieldConfigurationOperationCompleted);
            }
            // The dsChanges object is only serialized when the request is written, so changing it
            // before the call actually goes out could alter what is sent.
            this.InvokeAsync("SaveMailMergeTemplateFieldConfiguration", new object[] {
                        dsChanges,
                        intTemplateID,
                        strDealerCode}, this.SaveMailMergeTemplateFieldConfigurationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Fires SaveMailMergeTemplateFieldConfigurationCompleted only when someone has subscribed.
        /// </summary>
        private void OnSaveMailMergeTemplateFieldConfigurationOperationCompleted(object arg) {
            if ((this.SaveMailMergeTemplateFieldConfigurationCompleted != null)) {
                // Retrieves the base-class completion data posted for this call.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The int result stays inside Results until a subscriber reads it through the
                // typed args.
                this.SaveMailMergeTemplateFieldConfigurationCompleted(this, new SaveMailMergeTemplateFieldConfigurationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetMailMergeTemplateFields", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetMailMergeTemplateFields(int intTemplateID, string strDealerCode) {
            // Sends only the template id and dealer code; the field list returned depends entirely
            // on those two values.
            object[] results = this.Invoke("GetMailMergeTemplateFields", new object[] {
                        intTemplateID,
                        strDealerCode});
            // Returns the reply DataSet, or null when the server returned none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetMailMergeTemplateFieldsAsync(int intTemplateID, string strDealerCode) {
            // Forwards with a null userState to the token-taking overload.
            this.GetMailMergeTemplateFieldsAsync(intTemplateID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetMailMergeTemplateFieldsAsync(int intTemplateID, string strDealerCode, object userState) {
            // One delegate per operation is created lazily and kept for reuse.
            if ((this.GetMailMergeTemplateFieldsOperationCompleted == null)) {
                this.GetMailMergeTemplateFieldsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetMailMergeTemplateFieldsOperationCompleted);
            }
            // Sends the template id first and the dealer code second, matching the parameter order
            // of GetMailMergeTemplateFields.
            this.InvokeAsync("GetMailMergeTemplateFields", new object[] {
                        intTemplateID,
                        strDealerCode}, this.GetMailMergeTemplateFieldsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the result to GetMailMergeTemplateFieldsCompleted subscribers; it does nothing
        /// when there are none.
        /// </summary>
        private void OnGetMailMergeTemplateFieldsOperationCompleted(object arg) {
            if ((this.GetMailMergeTemplateFieldsCompleted != null)) {
                // Casts the posted argument to reach Results, Error, Cancelled and UserState.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed args from the raw completion data and raises the event with
                // this proxy as sender.
                this.GetMailMergeTemplateFieldsCompleted(this, new GetMailMergeTemplateFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeleteMailMergeTemplateFields", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int DeleteMailMergeTemplateFields(int intTemplateID, string strDealerCode) {
            // Takes the same two values as GetMailMergeTemplateFields but calls a different
            // operation, so the string name is what decides which server action runs.
            object[] results = this.Invoke("DeleteMailMergeTemplateFields", new object[] {
                        intTemplateID,
                        strDealerCode});
            // The int answer comes back unboxed; a fault throws instead of returning a value.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void DeleteMailMergeTemplateFieldsAsync(int intTemplateID, string strDealerCode) {
            // Forwards with a null userState.
            this.DeleteMailMergeTemplateFieldsAsync(intTemplateID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DeleteMailMergeTemplateFieldsAsync(int intTemplateID, string strDealerCode, object userState) {
            // Creates the delete-fields completion delegate the first time it is needed.
            if ((this.DeleteMailMergeTemplateFieldsOperationCompleted == null)) {
                this.DeleteMailMergeTemplateFieldsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteMailMergeTemplateFieldsOperationCompleted);
            }
            // Starts the delete in the background; the server sees the same two-element payload as
            // the blocking call.
            this.InvokeAsync("DeleteMailMergeTemplateFields", new object[] {
                        intTemplateID,
                        strDealerCode}, this.DeleteMailMergeTemplateFieldsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the end of an asynchronous field delete and raises
        /// DeleteMailMergeTemplateFieldsCompleted only when it has handlers.
        /// </summary>
        private void OnDeleteMailMergeTemplateFieldsOperationCompleted(object arg) {
            if ((this.DeleteMailMergeTemplateFieldsCompleted != null)) {
                // Casts the callback argument to the completion args supplied by the base class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the error and cancel flags through so subscribers can tell a failed
                // delete from a successful one.
                this.DeleteMailMergeTemplateFieldsCompleted(this, new DeleteMailMergeTemplateFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeleteMailMergeTemplate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int DeleteMailMergeTemplate(int intTemplateID, int MailMergeTypeID, string strDealerCode) {
            // The middle parameter is named MailMergeTypeID without the int prefix. In wrapped
            // literal style parameter names become XML element names, so renaming any parameter
            // here changes the request the server receives.
            object[] results = this.Invoke("DeleteMailMergeTemplate", new object[] {
                        intTemplateID,
                        MailMergeTypeID,
                        strDealerCode});
            // Returns the int reply from element 0 as the server sent it.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void DeleteMailMergeTemplateAsync(int intTemplateID, int MailMergeTypeID, string strDealerCode) {
            // Forwards with a null userState.
            this.DeleteMailMergeTemplateAsync(intTemplateID, MailMergeTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DeleteMailMergeTemplateAsync(int intTemplateID, int MailMergeTypeID, string strDealerCode, object userState) {
            // Lazily creates the template-delete completion delegate and keeps it.
            if ((this.DeleteMailMergeTemplateOperationCompleted == null)) {
                this.DeleteMailMergeTemplateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteMailMergeTemplateOperationCompleted);
            }
            // Keeps the same order as the blocking call: template id, type id, dealer code.
            this.InvokeAsync("DeleteMailMergeTemplate", new object[] {
                        intTemplateID,
                        MailMergeTypeID,
                        strDealerCode}, this.DeleteMailMergeTemplateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DeleteMailMergeTemplateCompleted when subscribed; otherwise the outcome is
        /// ignored.
        /// </summary>
        private void OnDeleteMailMergeTemplateOperationCompleted(object arg) {
            if ((this.DeleteMailMergeTemplateCompleted != null)) {
                // Casts the posted object to the base-class completion args.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the raw results and error state to the typed args for subscribers.
                this.DeleteMailMergeTemplateCompleted(this, new DeleteMailMergeTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MailMergeTemplateSearchForChannelCustomerT" +
            "ypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MailMergeTemplateSearchForChannelCustomerTypeList(int ChannelID, int CustomerTypeID, int MailMergeTypeID, string strDealerCode) {
            // Four values are sent: channel id, customer type id, mail-merge type id, then dealer
            // code. The three int positions are interchangeable to the compiler, so their order
            // has to be kept by hand.
            object[] results = this.Invoke("MailMergeTemplateSearchForChannelCustomerTypeList", new object[] {
                        ChannelID,
                        CustomerTypeID,
                        MailMergeTypeID,
                        strDealerCode});
            // Returns the matching templates as a DataSet, or null if the server returned none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MailMergeTemplateSearchForChannelCustomerTypeListAsync(int ChannelID, int CustomerTypeID, int MailMergeTypeID, string strDealerCode) {
            // Forwards with a null userState.
            this.MailMergeTemplateSearchForChannelCustomerTypeListAsync(ChannelID, CustomerTypeID, MailMergeTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MailMergeTemplateSearchForChannelCustomerTypeListAsync(int ChannelID, int CustomerTypeID, int MailMergeTypeID, string strDealerCode, object userState) {
            // Creates the search completion delegate once per proxy instance.
            if ((this.MailMergeTemplateSearchForChannelCustomerTypeListOperationCompleted == null)) {
                this.MailMergeTemplateSearchForChannelCustomerTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMailMergeTemplateSearchForChannelCustomerTypeListOperationCompleted);
            }
            // Sends the four values in the same order as the blocking search.
            this.InvokeAsync("MailMergeTemplateSearchForChannelCustomerTypeList", new object[] {
                        ChannelID,
                        CustomerTypeID,
                        MailMergeTypeID,
                        strDealerCode}, this.MailMergeTemplateSearchForChannelCustomerTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the search-completed event when handlers exist.
        /// </summary>
        private void OnMailMergeTemplateSearchForChannelCustomerTypeListOperationCompleted(object arg) {
            if ((this.MailMergeTemplateSearchForChannelCustomerTypeListCompleted != null)) {
                // Casts to reach the completion fields that the base class filled in.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the reply for MailMergeTemplateSearchForChannelCustomerTypeListCompleted
                // subscribers.
                this.MailMergeTemplateSearchForChannelCustomerTypeListCompleted(this, new MailMergeTemplateSearchForChannelCustomerTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCommunocationHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCommunocationHistoryList(int iCustomerID, int iCustomerHistoryID, int iCustomerComunicationMediaTypeID, int iSaleOrderID, int iSearchType, System.DateTime dStartDate, System.DateTime dEndDate, string strFreeText, int iMediaTypeID, string strDealerCode, int iEmployeeID) {
            // Eleven values are sent, with iEmployeeID last, after strDealerCode. dStartDate and
            // dEndDate are value types and cannot be null, so every call carries both bounds, and
            // strFreeText is sent as given.
            object[] results = this.Invoke("CustomerCommunocationHistoryList", new object[] {
                        iCustomerID,
                        iCustomerHistoryID,
                        iCustomerComunicationMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        dStartDate,
                        dEndDate,
                        strFreeText,
                        iMediaTypeID,
                        strDealerCode,
                        iEmployeeID});
            // Returns the history rows DataSet from element 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerCommunocationHistoryListAsync(int iCustomerID, int iCustomerHistoryID, int iCustomerComunicationMediaTypeID, int iSaleOrderID, int iSearchType, System.DateTime dStartDate, System.DateTime dEndDate, string strFreeText, int iMediaTypeID, string strDealerCode, int iEmployeeID) {
            // Forwards all eleven values with a null userState.
            this.CustomerCommunocationHistoryListAsync(iCustomerID, iCustomerHistoryID, iCustomerComunicationMediaTypeID, iSaleOrderID, iSearchType, dStartDate, dEndDate, strFreeText, iMediaTypeID, strDealerCode, iEmployeeID, null);
        }
        
        /// <remarks/>
        public void CustomerCommunocationHistoryListAsync(int iCustomerID, int iCustomerHistoryID, int iCustomerComunicationMediaTypeID, int iSaleOrderID, int iSearchType, System.DateTime dStartDate, System.DateTime dEndDate, string strFreeText, int iMediaTypeID, string strDealerCode, int iEmployeeID, object userState) {
            // Creates the customer-history completion delegate on first use.
            if ((this.CustomerCommunocationHistoryListOperationCompleted == null)) {
                this.CustomerCommunocationHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCommunocationHistoryListOperationCompleted);
            }
            // Packs the eleven values in exactly the order of the blocking method; a change to one
            // must be mirrored in the other.
            this.InvokeAsync("CustomerCommunocationHistoryList", new object[] {
                        iCustomerID,
                        iCustomerHistoryID,
                        iCustomerComunicationMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        dStartDate,
                        dEndDate,
                        strFreeText,
                        iMediaTypeID,
                        strDealerCode,
                        iEmployeeID}, this.CustomerCommunocationHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerCommunocationHistoryListCompleted only when it has subscribers.
        /// </summary>
        private void OnCustomerCommunocationHistoryListOperationCompleted(object arg) {
            if ((this.CustomerCommunocationHistoryListCompleted != null)) {
                // Casts the posted argument to the base completion args.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the reply, error, cancel flag and token into the typed args.
                this.CustomerCommunocationHistoryListCompleted(this, new CustomerCommunocationHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadCommunicationHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadCommunicationHistoryList(int iLeadID, int iCustomerHistoryID, int iCustomerComunicationMediaTypeID, int iSaleOrderID, int iSearchType, System.DateTime dStartDate, System.DateTime dEndDate, string strFreeText, int iMediaTypeID, string strDealerCode, int iEmployeeID) {
            // Same eleven-value layout as CustomerCommunocationHistoryList, except that the first
            // value is iLeadID. For example, position 0 carries a lead id here and a customer id
            // there, and both end with strDealerCode then iEmployeeID.
            object[] results = this.Invoke("LeadCommunicationHistoryList", new object[] {
                        iLeadID,
                        iCustomerHistoryID,
                        iCustomerComunicationMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        dStartDate,
                        dEndDate,
                        strFreeText,
                        iMediaTypeID,
                        strDealerCode,
                        iEmployeeID});
            // Returns the lead history DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadCommunicationHistoryListAsync(int iLeadID, int iCustomerHistoryID, int iCustomerComunicationMediaTypeID, int iSaleOrderID, int iSearchType, System.DateTime dStartDate, System.DateTime dEndDate, string strFreeText, int iMediaTypeID, string strDealerCode, int iEmployeeID) {
            // Forwards with a null userState.
            this.LeadCommunicationHistoryListAsync(iLeadID, iCustomerHistoryID, iCustomerComunicationMediaTypeID, iSaleOrderID, iSearchType, dStartDate, dEndDate, strFreeText, iMediaTypeID, strDealerCode, iEmployeeID, null);
        }
        
        /// <remarks/>
        public void LeadCommunicationHistoryListAsync(int iLeadID, int iCustomerHistoryID, int iCustomerComunicationMediaTypeID, int iSaleOrderID, int iSearchType, System.DateTime dStartDate, System.DateTime dEndDate, string strFreeText, int iMediaTypeID, string strDealerCode, int iEmployeeID, object userState) {
            // Creates the lead-history completion delegate once.
            if ((this.LeadCommunicationHistoryListOperationCompleted == null)) {
                this.LeadCommunicationHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadCommunicationHistoryListOperationCompleted);
            }
            // Keeps iLeadID first and iEmployeeID last, matching the blocking overload.
            this.InvokeAsync("LeadCommunicationHistoryList", new object[] {
                        iLeadID,
                        iCustomerHistoryID,
                        iCustomerComunicationMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        dStartDate,
                        dEndDate,
                        strFreeText,
                        iMediaTypeID,
                        strDealerCode,
                        iEmployeeID}, this.LeadCommunicationHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LeadCommunicationHistoryListCompleted when subscribed.
        /// </summary>
        private void OnLeadCommunicationHistoryListOperationCompleted(object arg) {
            if ((this.LeadCommunicationHistoryListCompleted != null)) {
                // Casts to reach the posted completion data.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion values for lead-history subscribers.
                this.LeadCommunicationHistoryListCompleted(this, new LeadCommunicationHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallViewUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CallViewUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends a DataSet of call-view changes, written as schema plus diffgram, together with
            // the dealer code.
            object[] results = this.Invoke("CallViewUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // The bool reply is unboxed from element 0. A false answer comes back as a value,
            // whereas a server fault throws a SoapException instead.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CallViewUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null userState.
            this.CallViewUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallViewUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the call-view update completion delegate on first use.
            if ((this.CallViewUpdateOperationCompleted == null)) {
                this.CallViewUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallViewUpdateOperationCompleted);
            }
            // Starts the update in the background; dsChanges is read when the request is
            // serialized.
            this.InvokeAsync("CallViewUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.CallViewUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CallViewUpdateCompleted when handlers exist.
        /// </summary>
        private void OnCallViewUpdateOperationCompleted(object arg) {
            if ((this.CallViewUpdateCompleted != null)) {
                // Casts the callback argument to reach the results and error.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get the bool through the typed args once Error has been checked.
                this.CallViewUpdateCompleted(this, new CallViewUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallViewList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallViewList(int iCustomerID, int iCallID, string strDealerCode) {
            // Sends customer id, call id and dealer code, in that order.
            object[] results = this.Invoke("CallViewList", new object[] {
                        iCustomerID,
                        iCallID,
                        strDealerCode});
            // Returns the call-view DataSet from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CallViewListAsync(int iCustomerID, int iCallID, string strDealerCode) {
            // Forwards with a null userState.
            this.CallViewListAsync(iCustomerID, iCallID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallViewListAsync(int iCustomerID, int iCallID, string strDealerCode, object userState) {
            // Lazily creates the call-view list completion delegate.
            if ((this.CallViewListOperationCompleted == null)) {
                this.CallViewListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallViewListOperationCompleted);
            }
            // Uses the same three-value order as the blocking list call.
            this.InvokeAsync("CallViewList", new object[] {
                        iCustomerID,
                        iCallID,
                        strDealerCode}, this.CallViewListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CallViewListCompleted only when subscribed.
        /// </summary>
        private void OnCallViewListOperationCompleted(object arg) {
            if ((this.CallViewListCompleted != null)) {
                // Casts the posted argument to the base completion args.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the completion data into CallViewListCompletedEventArgs.
                this.CallViewListCompleted(this, new CallViewListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommunicationHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommunicationHistoryList(int iCustomerID, int iLeadID, int iProspectID, int iCustomerHistoryID, int iMediaTypeID, int iSaleOrderID, int iSearchType, string strDealerCode) {
            // Eight values are sent, with customer, lead and prospect ids leading and
            // strDealerCode last. Unlike the customer and lead history calls, there are no date
            // bounds, free text or employee id.
            object[] results = this.Invoke("CommunicationHistoryList", new object[] {
                        iCustomerID,
                        iLeadID,
                        iProspectID,
                        iCustomerHistoryID,
                        iMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        strDealerCode});
            // Returns the combined history DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CommunicationHistoryListAsync(int iCustomerID, int iLeadID, int iProspectID, int iCustomerHistoryID, int iMediaTypeID, int iSaleOrderID, int iSearchType, string strDealerCode) {
            // Forwards with a null userState.
            this.CommunicationHistoryListAsync(iCustomerID, iLeadID, iProspectID, iCustomerHistoryID, iMediaTypeID, iSaleOrderID, iSearchType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CommunicationHistoryListAsync(int iCustomerID, int iLeadID, int iProspectID, int iCustomerHistoryID, int iMediaTypeID, int iSaleOrderID, int iSearchType, string strDealerCode, object userState) {
            // Creates the history-list completion delegate on first use.
            if ((this.CommunicationHistoryListOperationCompleted == null)) {
                this.CommunicationHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommunicationHistoryListOperationCompleted);
            }
            // Packs the eight values in the order of the blocking overload.
            this.InvokeAsync("CommunicationHistoryList", new object[] {
                        iCustomerID,
                        iLeadID,
                        iProspectID,
                        iCustomerHistoryID,
                        iMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        strDealerCode}, this.CommunicationHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CommunicationHistoryListCompleted when it has subscribers.
        /// </summary>
        private void OnCommunicationHistoryListOperationCompleted(object arg) {
            if ((this.CommunicationHistoryListCompleted != null)) {
                // Casts to reach the completion fields.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the reply and error state to subscribers through the typed args.
                this.CommunicationHistoryListCompleted(this, new CommunicationHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommunicationHistoryForLeadScreenList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommunicationHistoryForLeadScreenList(int iCustomerID, int iLeadID, int iProspectID, int iCustomerHistoryID, int iMediaTypeID, int iSaleOrderID, int iSearchType, int iEmployeeID, string strDealerCode) {
            // Nine values are sent; iEmployeeID comes before strDealerCode here, whereas in
            // CustomerCommunocationHistoryList it comes after. Copying an argument list from one
            // call to the other would shift those two positions.
            object[] results = this.Invoke("CommunicationHistoryForLeadScreenList", new object[] {
                        iCustomerID,
                        iLeadID,
                        iProspectID,
                        iCustomerHistoryID,
                        iMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        iEmployeeID,
                        strDealerCode});
            // Returns the lead-screen history DataSet from element 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CommunicationHistoryForLeadScreenListAsync(int iCustomerID, int iLeadID, int iProspectID, int iCustomerHistoryID, int iMediaTypeID, int iSaleOrderID, int iSearchType, int iEmployeeID, string strDealerCode) {
            // Forwards the nine values to the overload that takes a trailing userState, passing
            // null.
            this.CommunicationHistoryForLeadScreenListAsync(iCustomerID, iLeadID, iProspectID, iCustomerHistoryID, iMediaTypeID, iSaleOrderID, iSearchType, iEmployeeID, strDealerCode, null);
        }
    }
}
