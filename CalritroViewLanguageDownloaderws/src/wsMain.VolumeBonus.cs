/*
 * Calls volume-bonus operations on a SOAP web service through this client proxy. Each operation
 * comes in a blocking form and an event-based asynchronous form. A blocking call packs its
 * arguments into an object array in signature order, passes the array to Invoke with the operation
 * name, and casts the first element of the reply. An asynchronous call creates one
 * SendOrPostCallback per operation on first use, stores it in a field and reuses it, and passes it
 * to InvokeAsync. When the reply arrives, that callback wraps the InvokeCompletedEventArgs in an
 * operation-specific args object and raises the matching Completed event if anything is
 * subscribed. The only state touched here is those callback fields and the events.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// The first string is the SOAPAction value sent with the request. Literal use with Wrapped
        /// style puts the arguments inside one element named after the operation in the request
        /// namespace. Each argument becomes a child element named after its C# parameter, so
        /// renaming a parameter changes the element name the service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusMatrixValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusMatrixValidation(int iAcceleratorID, int iConnectionTypeID, int iNetworkID, int iVolumeBonusID, string strDealerCode) {
            // Invoke finds this method's SOAP metadata by the name string, so the string must stay
            // identical to the C# method name. The array values are matched to the parameters by
            // position, so their order must follow the signature. A SOAP fault from the service
            // surfaces here as a thrown exception, and nothing is returned.
            object[] results = this.Invoke("VolumeBonusMatrixValidation", new object[] {
                        iAcceleratorID,
                        iConnectionTypeID,
                        iNetworkID,
                        iVolumeBonusID,
                        strDealerCode});
            // Index 0 holds the return value, deserialized against the declared return type. A
            // null reply passes through the cast unchanged, so callers should check for null
            // before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Short overload that passes a null userState. Handlers then see null in UserState and
        /// cannot tell concurrent calls to this operation apart by state.
        /// </summary>
        public void VolumeBonusMatrixValidationAsync(int iAcceleratorID, int iConnectionTypeID, int iNetworkID, int iVolumeBonusID, string strDealerCode) {
            this.VolumeBonusMatrixValidationAsync(iAcceleratorID, iConnectionTypeID, iNetworkID, iVolumeBonusID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the call and returns at once; the result arrives only through
        /// VolumeBonusMatrixValidationCompleted. userState is carried unchanged into the event
        /// args' UserState, so a caller can pair replies with requests. It is also the key that
        /// CancelAsync takes to cancel this particular call.
        /// </summary>
        public void VolumeBonusMatrixValidationAsync(int iAcceleratorID, int iConnectionTypeID, int iNetworkID, int iVolumeBonusID, string strDealerCode, object userState) {
            // The delegate is built only on the first asynchronous call and then cached, so every
            // later call to this operation reuses the same callback instance.
            if ((this.VolumeBonusMatrixValidationOperationCompleted == null)) {
                this.VolumeBonusMatrixValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusMatrixValidationOperationCompleted);
            }
            // InvokeAsync captures the current synchronization context, so in a UI application the
            // completion callback is posted back to the thread that started the call. A failure on
            // the wire is not thrown here; it arrives as Error in the completion arguments.
            this.InvokeAsync("VolumeBonusMatrixValidation", new object[] {
                        iAcceleratorID,
                        iConnectionTypeID,
                        iNetworkID,
                        iVolumeBonusID,
                        strDealerCode}, this.VolumeBonusMatrixValidationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs as the posted completion callback; arg is the InvokeCompletedEventArgs that
        /// InvokeAsync produced for this operation.
        /// </summary>
        private void OnVolumeBonusMatrixValidationOperationCompleted(object arg) {
            // With no subscriber, the reply and any error it carries are dropped without notice,
            // so a handler must be attached before the reply comes back.
            if ((this.VolumeBonusMatrixValidationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies Results, Error, Cancelled and UserState into this operation's own args
                // type and passes the proxy as sender, so one handler can serve several proxy
                // instances.
                this.VolumeBonusMatrixValidationCompleted(this, new VolumeBonusMatrixValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding settings as the validation call; only the action name differs, and it must
        /// match what the service publishes for this operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusListForAcceleratorAndNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusListForAcceleratorAndNetwork(int iNetworkID, int iAcceleratorID, string strDealerCode) {
            // Here the network ID comes before the accelerator ID, the reverse of
            // VolumeBonusMatrixValidation. The array must follow this method's own parameter
            // order, not the order another operation uses, or the service receives the IDs in
            // swapped elements.
            object[] results = this.Invoke("VolumeBonusListForAcceleratorAndNetwork", new object[] {
                        iNetworkID,
                        iAcceleratorID,
                        strDealerCode});
            // The reply is cast straight to DataSet, with no check of its tables or row count; an
            // empty result reaches the caller as whatever the service sent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusListForAcceleratorAndNetworkAsync(int iNetworkID, int iAcceleratorID, string strDealerCode) {
            // Forwards to the four-argument overload with a null userState, so completion handlers
            // get no caller state for this call.
            this.VolumeBonusListForAcceleratorAndNetworkAsync(iNetworkID, iAcceleratorID, strDealerCode, null);
        }
        
        /// <summary>
        /// Each operation keeps its own callback field. Completions of this list query therefore
        /// never raise the matrix validation event, even when both calls are in flight at once.
        /// </summary>
        public void VolumeBonusListForAcceleratorAndNetworkAsync(int iNetworkID, int iAcceleratorID, string strDealerCode, object userState) {
            if ((this.VolumeBonusListForAcceleratorAndNetworkOperationCompleted == null)) {
                this.VolumeBonusListForAcceleratorAndNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusListForAcceleratorAndNetworkOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusListForAcceleratorAndNetwork", new object[] {
                        iNetworkID,
                        iAcceleratorID,
                        strDealerCode}, this.VolumeBonusListForAcceleratorAndNetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context after the list query finishes, whether it succeeded, failed
        /// or was cancelled.
        /// </summary>
        private void OnVolumeBonusListForAcceleratorAndNetworkOperationCompleted(object arg) {
            if ((this.VolumeBonusListForAcceleratorAndNetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler learns the outcome only from the args: Error is set on failure, and
                // Cancelled is set when CancelAsync stopped the call.
                this.VolumeBonusListForAcceleratorAndNetworkCompleted(this, new VolumeBonusListForAcceleratorAndNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Year and month go to the service as plain ints with no range check on the client, so a
        /// month of 0 or 13 reaches the service unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculateNetworkList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusCaculateNetworkList(int Year, int month, string strDealerCode) {
            // Year, month and dealer code are sent in that order; the next three period-based
            // operations take the same three values in the same order.
            object[] results = this.Invoke("VolumeBonusCaculateNetworkList", new object[] {
                        Year,
                        month,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusCaculateNetworkListAsync(int Year, int month, string strDealerCode) {
            this.VolumeBonusCaculateNetworkListAsync(Year, month, strDealerCode, null);
        }
        
        /// <summary>
        /// Period-based lists share this shape. Only the operation name and the callback field
        /// decide which Completed event fires, so a name copied wrongly between them would route
        /// replies to the wrong event.
        /// </summary>
        public void VolumeBonusCaculateNetworkListAsync(int Year, int month, string strDealerCode, object userState) {
            if ((this.VolumeBonusCaculateNetworkListOperationCompleted == null)) {
                this.VolumeBonusCaculateNetworkListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusCaculateNetworkListOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusCaculateNetworkList", new object[] {
                        Year,
                        month,
                        strDealerCode}, this.VolumeBonusCaculateNetworkListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusCaculateNetworkListOperationCompleted(object arg) {
            if ((this.VolumeBonusCaculateNetworkListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object is built fresh for each completion, so handlers may keep it
                // after returning without later calls overwriting it.
                this.VolumeBonusCaculateNetworkListCompleted(this, new VolumeBonusCaculateNetworkListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Joining the literal with an empty string yields the same constant action string. This
        /// operation's name spells Calculate where its neighbours use Caculate, and each name must
        /// stay exactly as the service defines it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkVolumeBonusCalculateNetworkDetailsList" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NetworkVolumeBonusCalculateNetworkDetailsList(int Year, int month, string strDealerCode) {
            // The name passed to Invoke uses the same Calculate spelling as this C# method, which
            // the metadata lookup by name requires.
            object[] results = this.Invoke("NetworkVolumeBonusCalculateNetworkDetailsList", new object[] {
                        Year,
                        month,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void NetworkVolumeBonusCalculateNetworkDetailsListAsync(int Year, int month, string strDealerCode) {
            this.NetworkVolumeBonusCalculateNetworkDetailsListAsync(Year, month, strDealerCode, null);
        }
        
        public void NetworkVolumeBonusCalculateNetworkDetailsListAsync(int Year, int month, string strDealerCode, object userState) {
            if ((this.NetworkVolumeBonusCalculateNetworkDetailsListOperationCompleted == null)) {
                this.NetworkVolumeBonusCalculateNetworkDetailsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnNetworkVolumeBonusCalculateNetworkDetailsListOperationCompleted);
            }
            // The operation name here must match the one in the blocking method, since both
            // resolve the same SOAP metadata by that string.
            this.InvokeAsync("NetworkVolumeBonusCalculateNetworkDetailsList", new object[] {
                        Year,
                        month,
                        strDealerCode}, this.NetworkVolumeBonusCalculateNetworkDetailsListOperationCompleted, userState);
        }
        
        private void OnNetworkVolumeBonusCalculateNetworkDetailsListOperationCompleted(object arg) {
            if ((this.NetworkVolumeBonusCalculateNetworkDetailsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.NetworkVolumeBonusCalculateNetworkDetailsListCompleted(this, new NetworkVolumeBonusCalculateNetworkDetailsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculateDealerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusCaculateDealerList(int Year, int month, string strDealerCode) {
            // Same three period arguments as the network list, sent to a different action; the
            // client adds no dealer-specific filtering of its own.
            object[] results = this.Invoke("VolumeBonusCaculateDealerList", new object[] {
                        Year,
                        month,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusCaculateDealerListAsync(int Year, int month, string strDealerCode) {
            this.VolumeBonusCaculateDealerListAsync(Year, month, strDealerCode, null);
        }
        
        public void VolumeBonusCaculateDealerListAsync(int Year, int month, string strDealerCode, object userState) {
            // The callback field for the dealer list is created lazily like the others, only when
            // this asynchronous form is first used.
            if ((this.VolumeBonusCaculateDealerListOperationCompleted == null)) {
                this.VolumeBonusCaculateDealerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusCaculateDealerListOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusCaculateDealerList", new object[] {
                        Year,
                        month,
                        strDealerCode}, this.VolumeBonusCaculateDealerListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusCaculateDealerListOperationCompleted(object arg) {
            if ((this.VolumeBonusCaculateDealerListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusCaculateDealerListCompleted(this, new VolumeBonusCaculateDealerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike its neighbours, this operation declares object as its return type, so callers
        /// must inspect the runtime type of the result themselves.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object VolumeBonusCaculate(System.Data.DataSet ds, int Year, int month, string strDealerCode) {
            // The DataSet ds is serialized into the request body. Any changes the service makes to
            // it can come back only through the return value, never into the caller's ds instance.
            object[] results = this.Invoke("VolumeBonusCaculate", new object[] {
                        ds,
                        Year,
                        month,
                        strDealerCode});
            // Casting to object changes nothing; whatever was deserialized, null included, is
            // returned as it is.
            return ((object)(results[0]));
        }
        
        public void VolumeBonusCaculateAsync(System.Data.DataSet ds, int Year, int month, string strDealerCode) {
            this.VolumeBonusCaculateAsync(ds, Year, month, strDealerCode, null);
        }
        
        public void VolumeBonusCaculateAsync(System.Data.DataSet ds, int Year, int month, string strDealerCode, object userState) {
            if ((this.VolumeBonusCaculateOperationCompleted == null)) {
                this.VolumeBonusCaculateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusCaculateOperationCompleted);
            }
            // The same four values as the blocking call, in the same order, are handed to
            // InvokeAsync; ds is referenced here, not copied by this method.
            this.InvokeAsync("VolumeBonusCaculate", new object[] {
                        ds,
                        Year,
                        month,
                        strDealerCode}, this.VolumeBonusCaculateOperationCompleted, userState);
        }
        
        private void OnVolumeBonusCaculateOperationCompleted(object arg) {
            if ((this.VolumeBonusCaculateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results inside the args still holds an untyped object for this operation,
                // matching the object return of the blocking form.
                this.VolumeBonusCaculateCompleted(this, new VolumeBonusCaculateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculateNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusCaculateNetwork(System.Data.DataSet ds, int Year, int month, string strDealerCode) {
            // The input DataSet and the returned DataSet are separate objects; the return value is
            // a new instance deserialized from the response.
            object[] results = this.Invoke("VolumeBonusCaculateNetwork", new object[] {
                        ds,
                        Year,
                        month,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusCaculateNetworkAsync(System.Data.DataSet ds, int Year, int month, string strDealerCode) {
            this.VolumeBonusCaculateNetworkAsync(ds, Year, month, strDealerCode, null);
        }
        
        public void VolumeBonusCaculateNetworkAsync(System.Data.DataSet ds, int Year, int month, string strDealerCode, object userState) {
            if ((this.VolumeBonusCaculateNetworkOperationCompleted == null)) {
                this.VolumeBonusCaculateNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusCaculateNetworkOperationCompleted);
            }
            // Error, Cancelled and UserState for this network calculation reach subscribers only
            // through VolumeBonusCaculateNetworkCompleted.
            this.InvokeAsync("VolumeBonusCaculateNetwork", new object[] {
                        ds,
                        Year,
                        month,
                        strDealerCode}, this.VolumeBonusCaculateNetworkOperationCompleted, userState);
        }
        
        private void OnVolumeBonusCaculateNetworkOperationCompleted(object arg) {
            if ((this.VolumeBonusCaculateNetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusCaculateNetworkCompleted(this, new VolumeBonusCaculateNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupList(int VolumeBonusGroupID, int SupplierID, string strDealerCode) {
            // The group ID goes first, then the supplier ID, then the dealer code, each matched by
            // position to the parameters of this method.
            object[] results = this.Invoke("VolumeBonusGroupList", new object[] {
                        VolumeBonusGroupID,
                        SupplierID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusGroupListAsync(int VolumeBonusGroupID, int SupplierID, string strDealerCode) {
            this.VolumeBonusGroupListAsync(VolumeBonusGroupID, SupplierID, strDealerCode, null);
        }
        
        public void VolumeBonusGroupListAsync(int VolumeBonusGroupID, int SupplierID, string strDealerCode, object userState) {
            if ((this.VolumeBonusGroupListOperationCompleted == null)) {
                this.VolumeBonusGroupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupListOperationCompleted);
            }
            // The three values are queued with the lazily created group-list callback and the
            // caller's userState, which is returned untouched in the completion args.
            this.InvokeAsync("VolumeBonusGroupList", new object[] {
                        VolumeBonusGroupID,
                        SupplierID,
                        strDealerCode}, this.VolumeBonusGroupListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusGroupListOperationCompleted(object arg) {
            if ((this.VolumeBonusGroupListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusGroupListCompleted(this, new VolumeBonusGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupDetailList(int VolumeBonusGroupID, string strDealerCode) {
            // Takes only the group ID and dealer code; the detail, connection type, business type
            // and product category queries that follow all share this two-argument shape.
            object[] results = this.Invoke("VolumeBonusGroupDetailList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusGroupDetailListAsync(int VolumeBonusGroupID, string strDealerCode) {
            this.VolumeBonusGroupDetailListAsync(VolumeBonusGroupID, strDealerCode, null);
        }
        
        public void VolumeBonusGroupDetailListAsync(int VolumeBonusGroupID, string strDealerCode, object userState) {
            if ((this.VolumeBonusGroupDetailListOperationCompleted == null)) {
                this.VolumeBonusGroupDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupDetailListOperationCompleted);
            }
            // Two-element argument array; adding a parameter to the signature requires adding its
            // value here at the matching position as well.
            this.InvokeAsync("VolumeBonusGroupDetailList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode}, this.VolumeBonusGroupDetailListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusGroupDetailListOperationCompleted(object arg) {
            if ((this.VolumeBonusGroupDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusGroupDetailListCompleted(this, new VolumeBonusGroupDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupConnectionTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupConnectionTypeList(int VolumeBonusGroupID, string strDealerCode) {
            // Sent with the same group ID and dealer code pair as the detail list, under its own
            // action name.
            object[] results = this.Invoke("VolumeBonusGroupConnectionTypeList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusGroupConnectionTypeListAsync(int VolumeBonusGroupID, string strDealerCode) {
            this.VolumeBonusGroupConnectionTypeListAsync(VolumeBonusGroupID, strDealerCode, null);
        }
        
        public void VolumeBonusGroupConnectionTypeListAsync(int VolumeBonusGroupID, string strDealerCode, object userState) {
            if ((this.VolumeBonusGroupConnectionTypeListOperationCompleted == null)) {
                this.VolumeBonusGroupConnectionTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupConnectionTypeListOperationCompleted);
            }
            // The connection-type list completes through its own callback field, independent of
            // the other group queries started at the same time.
            this.InvokeAsync("VolumeBonusGroupConnectionTypeList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode}, this.VolumeBonusGroupConnectionTypeListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusGroupConnectionTypeListOperationCompleted(object arg) {
            if ((this.VolumeBonusGroupConnectionTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusGroupConnectionTypeListCompleted(this, new VolumeBonusGroupConnectionTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupBusinessTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupBusinessTypeList(int VolumeBonusGroupID, string strDealerCode) {
            // Same group ID and dealer code request as its siblings; only the action name selects
            // business types.
            object[] results = this.Invoke("VolumeBonusGroupBusinessTypeList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusGroupBusinessTypeListAsync(int VolumeBonusGroupID, string strDealerCode) {
            this.VolumeBonusGroupBusinessTypeListAsync(VolumeBonusGroupID, strDealerCode, null);
        }
        
        public void VolumeBonusGroupBusinessTypeListAsync(int VolumeBonusGroupID, string strDealerCode, object userState) {
            if ((this.VolumeBonusGroupBusinessTypeListOperationCompleted == null)) {
                this.VolumeBonusGroupBusinessTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupBusinessTypeListOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusGroupBusinessTypeList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode}, this.VolumeBonusGroupBusinessTypeListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusGroupBusinessTypeListOperationCompleted(object arg) {
            if ((this.VolumeBonusGroupBusinessTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusGroupBusinessTypeListCompleted(this, new VolumeBonusGroupBusinessTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupProductCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupProductCategoryList(int VolumeBonusGroupID, string strDealerCode) {
            // The product category list is fetched with the same two arguments; the result arrives
            // as a DataSet cast from index 0.
            object[] results = this.Invoke("VolumeBonusGroupProductCategoryList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusGroupProductCategoryListAsync(int VolumeBonusGroupID, string strDealerCode) {
            this.VolumeBonusGroupProductCategoryListAsync(VolumeBonusGroupID, strDealerCode, null);
        }
        
        public void VolumeBonusGroupProductCategoryListAsync(int VolumeBonusGroupID, string strDealerCode, object userState) {
            if ((this.VolumeBonusGroupProductCategoryListOperationCompleted == null)) {
                this.VolumeBonusGroupProductCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupProductCategoryListOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusGroupProductCategoryList", new object[] {
                        VolumeBonusGroupID,
                        strDealerCode}, this.VolumeBonusGroupProductCategoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called on completion of the product category query; when no handler is attached, the
        /// result is discarded.
        /// </summary>
        private void OnVolumeBonusGroupProductCategoryListOperationCompleted(object arg) {
            if ((this.VolumeBonusGroupProductCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusGroupProductCategoryListCompleted(this, new VolumeBonusGroupProductCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The save takes the edited DataSet along with the group ID and dealer code and returns a
        /// DataSet from the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupSave(System.Data.DataSet dsChanges, int VolumeBonusGroupID, string strDealerCode) {
            // dsChanges travels as schema plus diffgram, so each row's state (added, modified or
            // deleted) reaches the service. The proxy sends every row the DataSet holds without
            // filtering.
            object[] results = this.Invoke("VolumeBonusGroupSave", new object[] {
                        dsChanges,
                        VolumeBonusGroupID,
                        strDealerCode});
            // The result is a new DataSet deserialized from the reply, not dsChanges updated in
            // place; values assigned by the service are visible only in the returned object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void VolumeBonusGroupSaveAsync(System.Data.DataSet dsChanges, int VolumeBonusGroupID, string strDealerCode) {
            this.VolumeBonusGroupSaveAsync(dsChanges, VolumeBonusGroupID, strDealerCode, null);
        }
        
        public void VolumeBonusGroupSaveAsync(System.Data.DataSet dsChanges, int VolumeBonusGroupID, string strDealerCode, object userState) {
            if ((this.VolumeBonusGroupSaveOperationCompleted == null)) {
                this.VolumeBonusGroupSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupSaveOperationCompleted);
            }
            // The save is queued with its own callback; failures such as a service fault come back
            // as Error in VolumeBonusGroupSaveCompleted, not as an exception here.
            this.InvokeAsync("VolumeBonusGroupSave", new object[] {
                        dsChanges,
                        VolumeBonusGroupID,
                        strDealerCode}, this.VolumeBonusGroupSaveOperationCompleted, userState);
        }
        
        private void OnVolumeBonusGroupSaveOperationCompleted(object arg) {
            if ((this.VolumeBonusGroupSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusGroupSaveCompleted(this, new VolumeBonusGroupSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ConnectionTypeIDs and BusinessTypeIDs are each passed as a single string exactly as
        /// given, with no parsing or validation on the client. bPrepay is an int and
        /// bNewVolumeBonusGroup a bool, and each is serialized according to its declared type.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusGroupProductCategorySearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusGroupProductCategorySearch(int NetworkID, string ConnectionTypeIDs, int BonusBandID, int ServiceProviderID, int bPrepay, string BusinessTypeIDs, bool bNewVolumeBonusGroup, int VolumeBonusGroupID, string strDealerCode) {
            // The nine values are listed in signature order. Under Wrapped style each becomes an
            // element named after its parameter, so order and names together define the request
            // body.
            object[] results = this.Invoke("VolumeBonusGroupProductCategorySearch", new object[] {
                        NetworkID,
                        ConnectionTypeIDs,
                        BonusBandID,
                        ServiceProviderID,
                        bPrepay,
                        BusinessTypeIDs,
                        bNewVolumeBonusGroup,
                        VolumeBonusGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous form of the product category search, taking the same nine arguments as the
        /// blocking call.
        /// </summary>
        public void VolumeBonusGroupProductCategorySearchAsync(int NetworkID, string ConnectionTypeIDs, int BonusBandID, int ServiceProviderID, int bPrepay, string BusinessTypeIDs, bool bNewVolumeBonusGroup, int VolumeBonusGroupID, string strDealerCode) {
            // Forwards all nine arguments unchanged and adds a null userState, so the completion
            // carries no caller state to tell this search apart from others.
            this.VolumeBonusGroupProductCategorySearchAsync(NetworkID, ConnectionTypeIDs, BonusBandID, ServiceProviderID, bPrepay, BusinessTypeIDs, bNewVolumeBonusGroup, VolumeBonusGroupID, strDealerCode, null);
        }
    }
}
