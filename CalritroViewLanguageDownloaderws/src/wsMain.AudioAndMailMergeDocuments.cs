#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts SaveSaleAndCustomerAudio without blocking. The data set and dealer code go out as
        /// the request's two parameters, in that order. userState is handed back unchanged in the
        /// completion event, so a caller with several pending calls can tell their results apart.
        /// </summary>
        public void SaveSaleAndCustomerAudioAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delegate field stays null until the first asynchronous call. Building it here
            // binds it to this instance's handler, and every later call reuses that one delegate
            // instead of allocating a new one.
            if ((this.SaveSaleAndCustomerAudioOperationCompleted == null)) {
                this.SaveSaleAndCustomerAudioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveSaleAndCustomerAudioOperationCompleted);
            }
            // InvokeAsync returns at once while the request runs in the background. When the call
            // ends, the delegate is posted through the synchronization context captured when the
            // call started, so the handler typically runs on the starting thread, such as a UI
            // thread.
            this.InvokeAsync("SaveSaleAndCustomerAudio", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveSaleAndCustomerAudioOperationCompleted, userState);
        }
        
        /// <summary>
        /// arg arrives untyped because SendOrPostCallback takes an object. The base class posts an
        /// InvokeCompletedEventArgs here, which is why the cast below holds.
        /// </summary>
        private void OnSaveSaleAndCustomerAudioOperationCompleted(object arg) {
            // With no subscriber, the result, any error and the cancelled flag are all dropped and
            // nothing is rethrown. A failure of an asynchronous call is therefore visible only to
            // a subscribed handler.
            if ((this.SaveSaleAndCustomerAudioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied across as they are. The typed
                // args therefore wrap the raw result array rather than an already unpacked value.
                this.SaveSaleAndCustomerAudioCompleted(this, new SaveSaleAndCustomerAudioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The attribute fixes the SOAPAction header and the request and response namespaces.
        /// Literal use with wrapped parameters means the arguments become child elements of one
        /// element named after the operation, and the reply is unwrapped the same way.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveSaleAudioOnly", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveSaleAudioOnly(System.Data.DataSet dsChanges, string strDealerCode) {
            // Invoke looks up the metadata of the method whose name matches this string, so the
            // string must equal the method name exactly. The array must follow the parameter
            // order. The call blocks until the reply arrives, and a failed request surfaces as an
            // exception to the caller.
            object[] results = this.Invoke("SaveSaleAudioOnly", new object[] {
                        dsChanges,
                        strDealerCode});
            // Element 0 of the result array is the operation's return value. This operation has no
            // ref or out parameters, so there is nothing after it, and the boxed value is unboxed
            // to bool.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Passes a null user state. Calls started through this overload therefore all report the
        /// same UserState and cannot be told apart by it in SaveSaleAudioOnlyCompleted.
        /// </summary>
        public void SaveSaleAudioOnlyAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveSaleAudioOnlyAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The arguments must appear in the same order as in SaveSaleAudioOnly, because InvokeAsync
        /// serializes this array against that method's parameter list.
        /// </summary>
        public void SaveSaleAudioOnlyAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveSaleAudioOnlyOperationCompleted == null)) {
                this.SaveSaleAudioOnlyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveSaleAudioOnlyOperationCompleted);
            }
            // The operation name doubles as the lookup key for the attribute on the synchronous
            // SaveSaleAudioOnly, which supplies the action and namespaces for the asynchronous
            // request too.
            this.InvokeAsync("SaveSaleAudioOnly", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveSaleAudioOnlyOperationCompleted, userState);
        }
        
        /// <summary>
        /// The boolean answer sits at index 0 of the Results array that is passed on. The handler
        /// runs only when SaveSaleAudioOnlyCompleted has subscribers.
        /// </summary>
        private void OnSaveSaleAudioOnlyOperationCompleted(object arg) {
            if ((this.SaveSaleAudioOnlyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveSaleAudioOnlyCompleted(this, new SaveSaleAudioOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListAudio", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListAudio(int iAudioID, int iCustomerID, int iSaleOrderID, int iSearchType, string strDealerCode) {
            // The five values are serialized by position. For example, ListAudio(5, 12, 3, 1,
            // code) sends iAudioID 5, iCustomerID 12, iSaleOrderID 3 and iSearchType 1, so
            // swapping two integer arguments still compiles but sends each number under the other
            // element's name.
            object[] results = this.Invoke("ListAudio", new object[] {
                        iAudioID,
                        iCustomerID,
                        iSaleOrderID,
                        iSearchType,
                        strDealerCode});
            // The DataSet is rebuilt from the schema and rows in the reply. Its tables and columns
            // come from that reply, not from anything declared in this class.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListAudioAsync(int iAudioID, int iCustomerID, int iSaleOrderID, int iSearchType, string strDealerCode) {
            // Forwards with a null user state, like the other short overloads.
            this.ListAudioAsync(iAudioID, iCustomerID, iSaleOrderID, iSearchType, strDealerCode, null);
        }
        
        public void ListAudioAsync(int iAudioID, int iCustomerID, int iSaleOrderID, int iSearchType, string strDealerCode, object userState) {
            if ((this.ListAudioOperationCompleted == null)) {
                this.ListAudioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListAudioOperationCompleted);
            }
            // Same argument order as ListAudio, with the cached ListAudio delegate as the
            // completion callback.
            this.InvokeAsync("ListAudio", new object[] {
                        iAudioID,
                        iCustomerID,
                        iSaleOrderID,
                        iSearchType,
                        strDealerCode}, this.ListAudioOperationCompleted, userState);
        }
        
        private void OnListAudioOperationCompleted(object arg) {
            if ((this.ListAudioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Index 0 of the passed Results array holds the DataSet the service returned.
                this.ListAudioCompleted(this, new ListAudioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCustomerAudio", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCustomerAudio(int iCustomerAudioID, int iCustomerID, int iAudioID, string strDealerCode) {
            // Four values go out as iCustomerAudioID, iCustomerID, iAudioID and strDealerCode.
            // Unlike ListAudio, the audio ID comes third here, so arguments copied from a
            // ListAudio call must be reordered.
            object[] results = this.Invoke("ListCustomerAudio", new object[] {
                        iCustomerAudioID,
                        iCustomerID,
                        iAudioID,
                        strDealerCode});
            // Unboxes the reply's first element as a DataSet, the same way ListAudio does.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListCustomerAudioAsync(int iCustomerAudioID, int iCustomerID, int iAudioID, string strDealerCode) {
            this.ListCustomerAudioAsync(iCustomerAudioID, iCustomerID, iAudioID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the array in the same four-value order as ListCustomerAudio, and userState is
        /// echoed in ListCustomerAudioCompleted.
        /// </summary>
        public void ListCustomerAudioAsync(int iCustomerAudioID, int iCustomerID, int iAudioID, string strDealerCode, object userState) {
            if ((this.ListCustomerAudioOperationCompleted == null)) {
                this.ListCustomerAudioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCustomerAudioOperationCompleted);
            }
            this.InvokeAsync("ListCustomerAudio", new object[] {
                        iCustomerAudioID,
                        iCustomerID,
                        iAudioID,
                        strDealerCode}, this.ListCustomerAudioOperationCompleted, userState);
        }
        
        private void OnListCustomerAudioOperationCompleted(object arg) {
            if ((this.ListCustomerAudioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler receives the DataSet at index 0 of the Results array.
                this.ListCustomerAudioCompleted(this, new ListCustomerAudioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListSaleAudio", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListSaleAudio(int iSaleAudioID, int iSaleOrderID, int iAudioID, int iCustomerID, string strDealerCode) {
            // ListSaleAudio orders its keys yet another way: iSaleAudioID, iSaleOrderID, iAudioID,
            // iCustomerID, then the dealer code. When editing, keep each array in step with its
            // own signature rather than with the neighbouring methods.
            object[] results = this.Invoke("ListSaleAudio", new object[] {
                        iSaleAudioID,
                        iSaleOrderID,
                        iAudioID,
                        iCustomerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListSaleAudioAsync(int iSaleAudioID, int iSaleOrderID, int iAudioID, int iCustomerID, string strDealerCode) {
            this.ListSaleAudioAsync(iSaleAudioID, iSaleOrderID, iAudioID, iCustomerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Mirrors ListSaleAudio's five parameters. Passing the same non-null userState to two
        /// overlapping calls would make their completion events indistinguishable to the handler.
        /// </summary>
        public void ListSaleAudioAsync(int iSaleAudioID, int iSaleOrderID, int iAudioID, int iCustomerID, string strDealerCode, object userState) {
            if ((this.ListSaleAudioOperationCompleted == null)) {
                this.ListSaleAudioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListSaleAudioOperationCompleted);
            }
            // The array order must match ListSaleAudio's parameters, since that method's metadata
            // describes the request.
            this.InvokeAsync("ListSaleAudio", new object[] {
                        iSaleAudioID,
                        iSaleOrderID,
                        iAudioID,
                        iCustomerID,
                        strDealerCode}, this.ListSaleAudioOperationCompleted, userState);
        }
        
        private void OnListSaleAudioOperationCompleted(object arg) {
            if ((this.ListSaleAudioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet result is at index 0 of the Results array passed to the handler.
                this.ListSaleAudioCompleted(this, new ListSaleAudioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// bDocument is marked base64Binary, so the byte array is written into the request as
        /// base64 text. For example, 3 bytes become 4 characters, and 10 bytes become 16 characters
        /// including padding.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveMailMergeDocument", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveMailMergeDocument(string sTemplateName, string sDescription, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bDocument, int iDocLength, int intMailMergeTypeID, int intChannelID, int intCustomerTypeID, string strDealerCode) {
            // Eight values go out, with the dealer code last. iDocLength is sent as its own value
            // next to the array; this method does not compute it from bDocument.Length, so the
            // caller supplies both.
            object[] results = this.Invoke("SaveMailMergeDocument", new object[] {
                        sTemplateName,
                        sDescription,
                        bDocument,
                        iDocLength,
                        intMailMergeTypeID,
                        intChannelID,
                        intCustomerTypeID,
                        strDealerCode});
            // Unboxes the integer reply at index 0. This method passes it on without reading it.
            return ((int)(results[0]));
        }
        
        public void SaveMailMergeDocumentAsync(string sTemplateName, string sDescription, byte[] bDocument, int iDocLength, int intMailMergeTypeID, int intChannelID, int intCustomerTypeID, string strDealerCode) {
            // Forwards all eight arguments unchanged, adding a null user state.
            this.SaveMailMergeDocumentAsync(sTemplateName, sDescription, bDocument, iDocLength, intMailMergeTypeID, intChannelID, intCustomerTypeID, strDealerCode, null);
        }
        
        public void SaveMailMergeDocumentAsync(string sTemplateName, string sDescription, byte[] bDocument, int iDocLength, int intMailMergeTypeID, int intChannelID, int intCustomerTypeID, string strDealerCode, object userState) {
            if ((this.SaveMailMergeDocumentOperationCompleted == null)) {
                this.SaveMailMergeDocumentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveMailMergeDocumentOperationCompleted);
            }
            // The same eight values in the same order as the synchronous call. The byte array is
            // passed as the caller's instance, not a copy made here.
            this.InvokeAsync("SaveMailMergeDocument", new object[] {
                        sTemplateName,
                        sDescription,
                        bDocument,
                        iDocLength,
                        intMailMergeTypeID,
                        intChannelID,
                        intCustomerTypeID,
                        strDealerCode}, this.SaveMailMergeDocumentOperationCompleted, userState);
        }
        
        private void OnSaveMailMergeDocumentOperationCompleted(object arg) {
            if ((this.SaveMailMergeDocumentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The integer result is at index 0 of the Results array in the typed args.
                this.SaveMailMergeDocumentCompleted(this, new SaveMailMergeDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SaveMailMergeFeilds is spelled this way in the method name, the operation strings and
        /// the SOAPAction. They must stay identical for Invoke to find this method's metadata.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveMailMergeFeilds", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveMailMergeFeilds(System.Data.DataSet dDataTable, int iTemplateID, string strDealerCode) {
            // The DataSet named dDataTable is serialized with its schema and rows inside the
            // request, followed by iTemplateID and the dealer code.
            object[] results = this.Invoke("SaveMailMergeFeilds", new object[] {
                        dDataTable,
                        iTemplateID,
                        strDealerCode});
            // Returns the integer at index 0 of the reply.
            return ((int)(results[0]));
        }
        
        public void SaveMailMergeFeildsAsync(System.Data.DataSet dDataTable, int iTemplateID, string strDealerCode) {
            this.SaveMailMergeFeildsAsync(dDataTable, iTemplateID, strDealerCode, null);
        }
        
        public void SaveMailMergeFeildsAsync(System.Data.DataSet dDataTable, int iTemplateID, string strDealerCode, object userState) {
            if ((this.SaveMailMergeFeildsOperationCompleted == null)) {
                this.SaveMailMergeFeildsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveMailMergeFeildsOperationCompleted);
            }
            // The operation name must match the synchronous method's spelling exactly, Feilds
            // included.
            this.InvokeAsync("SaveMailMergeFeilds", new object[] {
                        dDataTable,
                        iTemplateID,
                        strDealerCode}, this.SaveMailMergeFeildsOperationCompleted, userState);
        }
        
        private void OnSaveMailMergeFeildsOperationCompleted(object arg) {
            if ((this.SaveMailMergeFeildsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveMailMergeFeildsCompleted(this, new SaveMailMergeFeildsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetTemplateDocument", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetTemplateDocument(int iTemplateId, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] ref byte[] biteArray, string strDealerCode) {
            // Three values go out, including whatever array biteArray refers to when the call is
            // made.
            object[] results = this.Invoke("GetTemplateDocument", new object[] {
                        iTemplateId,
                        biteArray,
                        strDealerCode});
            // Ref and out values follow the return value in the result array. Here the array has
            // two entries: results[0] is the DataSet and results[1] the bytes. Assigning
            // results[1] before the return is what updates the caller's variable.
            biteArray = ((byte[])(results[1]));
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The asynchronous form takes biteArray by value, so the caller's variable is never
        /// replaced. The returned bytes reach the caller only through the completion event args.
        /// </summary>
        public void GetTemplateDocumentAsync(int iTemplateId, byte[] biteArray, string strDealerCode) {
            this.GetTemplateDocumentAsync(iTemplateId, biteArray, strDealerCode, null);
        }
        
        public void GetTemplateDocumentAsync(int iTemplateId, byte[] biteArray, string strDealerCode, object userState) {
            if ((this.GetTemplateDocumentOperationCompleted == null)) {
                this.GetTemplateDocumentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetTemplateDocumentOperationCompleted);
            }
            // The array goes out in the same position as in the synchronous call, since the
            // request is serialized against GetTemplateDocument's ref parameter.
            this.InvokeAsync("GetTemplateDocument", new object[] {
                        iTemplateId,
                        biteArray,
                        strDealerCode}, this.GetTemplateDocumentOperationCompleted, userState);
        }
        
        private void OnGetTemplateDocumentOperationCompleted(object arg) {
            if ((this.GetTemplateDocumentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The Results array handed to the event args holds the DataSet at index 0 and the
                // returned bytes at index 1.
                this.GetTemplateDocumentCompleted(this, new GetTemplateDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetTemplateFields", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetTemplateFields(int iTemplateId, string strDealerCode) {
            // Only the template ID and dealer code are sent, with no document bytes, unlike
            // GetTemplateDocument.
            object[] results = this.Invoke("GetTemplateFields", new object[] {
                        iTemplateId,
                        strDealerCode});
            // The field rows come back as a DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetTemplateFieldsAsync(int iTemplateId, string strDealerCode) {
            this.GetTemplateFieldsAsync(iTemplateId, strDealerCode, null);
        }
        
        public void GetTemplateFieldsAsync(int iTemplateId, string strDealerCode, object userState) {
            if ((this.GetTemplateFieldsOperationCompleted == null)) {
                this.GetTemplateFieldsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetTemplateFieldsOperationCompleted);
            }
            this.InvokeAsync("GetTemplateFields", new object[] {
                        iTemplateId,
                        strDealerCode}, this.GetTemplateFieldsOperationCompleted, userState);
        }
        
        private void OnGetTemplateFieldsOperationCompleted(object arg) {
            if ((this.GetTemplateFieldsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler receives the DataSet at index 0 of Results.
                this.GetTemplateFieldsCompleted(this, new GetTemplateFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeleteTemplateFields", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int DeleteTemplateFields(int iTemplateId, string strDealerCode) {
            // DeleteTemplateFields and DeleteTemplate take the same two arguments and both return
            // an int. Only the operation name and the attribute tell them apart on the wire.
            object[] results = this.Invoke("DeleteTemplateFields", new object[] {
                        iTemplateId,
                        strDealerCode});
            // Returns the integer reply at index 0 unchanged.
            return ((int)(results[0]));
        }
        
        public void DeleteTemplateFieldsAsync(int iTemplateId, string strDealerCode) {
            this.DeleteTemplateFieldsAsync(iTemplateId, strDealerCode, null);
        }
        
        public void DeleteTemplateFieldsAsync(int iTemplateId, string strDealerCode, object userState) {
            if ((this.DeleteTemplateFieldsOperationCompleted == null)) {
                this.DeleteTemplateFieldsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteTemplateFieldsOperationCompleted);
            }
            // Sends the same two values as the synchronous DeleteTemplateFields, in the same
            // order.
            this.InvokeAsync("DeleteTemplateFields", new object[] {
                        iTemplateId,
                        strDealerCode}, this.DeleteTemplateFieldsOperationCompleted, userState);
        }
        
        private void OnDeleteTemplateFieldsOperationCompleted(object arg) {
            if ((this.DeleteTemplateFieldsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DeleteTemplateFieldsCompleted(this, new DeleteTemplateFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeleteTemplate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int DeleteTemplate(int iTemplateId, string strDealerCode) {
            // Same argument layout as DeleteTemplateFields; the operation string decides which
            // remote operation runs.
            object[] results = this.Invoke("DeleteTemplate", new object[] {
                        iTemplateId,
                        strDealerCode});
            // Returns the integer at index 0 of the reply.
            return ((int)(results[0]));
        }
        
        public void DeleteTemplateAsync(int iTemplateId, string strDealerCode) {
            this.DeleteTemplateAsync(iTemplateId, strDealerCode, null);
        }
        
        public void DeleteTemplateAsync(int iTemplateId, string strDealerCode, object userState) {
            if ((this.DeleteTemplateOperationCompleted == null)) {
                this.DeleteTemplateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteTemplateOperationCompleted);
            }
            this.InvokeAsync("DeleteTemplate", new object[] {
                        iTemplateId,
                        strDealerCode}, this.DeleteTemplateOperationCompleted, userState);
        }
        
        private void OnDeleteTemplateOperationCompleted(object arg) {
            if ((this.DeleteTemplateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Index 0 of Results carries the integer reply for DeleteTemplateCompleted
                // subscribers.
                this.DeleteTemplateCompleted(this, new DeleteTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateMailMergeDocument", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int UpdateMailMergeDocument(int iTemplateId, string sTemplateName, string sDescription, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bDocument, int iDocLength, int intMailMergeTypeID, string strDealerCode) {
            // Seven values go out, starting with the template ID. Unlike SaveMailMergeDocument,
            // there are no channel or customer type values, so the two argument lists cannot be
            // swapped.
            object[] results = this.Invoke("UpdateMailMergeDocument", new object[] {
                        iTemplateId,
                        sTemplateName,
                        sDescription,
                        bDocument,
                        iDocLength,
                        intMailMergeTypeID,
                        strDealerCode});
            // Returns the integer reply at index 0.
            return ((int)(results[0]));
        }
        
        public void UpdateMailMergeDocumentAsync(int iTemplateId, string sTemplateName, string sDescription, byte[] bDocument, int iDocLength, int intMailMergeTypeID, string strDealerCode) {
            this.UpdateMailMergeDocumentAsync(iTemplateId, sTemplateName, sDescription, bDocument, iDocLength, intMailMergeTypeID, strDealerCode, null);
        }
        
        public void UpdateMailMergeDocumentAsync(int iTemplateId, string sTemplateName, string sDescription, byte[] bDocument, int iDocLength, int intMailMergeTypeID, string strDealerCode, object userState) {
            if ((this.UpdateMailMergeDocumentOperationCompleted == null)) {
                this.UpdateMailMergeDocumentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateMailMergeDocumentOperationCompleted);
            }
            // Same seven values and order as UpdateMailMergeDocument, with the byte array
            // serialized as base64 text.
            this.InvokeAsync("UpdateMailMergeDocument", new object[] {
                        iTemplateId,
                        sTemplateName,
                        sDescription,
                        bDocument,
                        iDocLength,
                        intMailMergeTypeID,
                        strDealerCode}, this.UpdateMailMergeDocumentOperationCompleted, userState);
        }
        
        private void OnUpdateMailMergeDocumentOperationCompleted(object arg) {
            if ((this.UpdateMailMergeDocumentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.UpdateMailMergeDocumentCompleted(this, new UpdateMailMergeDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchMailMergeDocuments", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchMailMergeDocuments(string sTemplateName, string strDealerCode) {
            // Sends the template name and dealer code only.
            object[] results = this.Invoke("SearchMailMergeDocuments", new object[] {
                        sTemplateName,
                        strDealerCode});
            // The reply's DataSet is at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchMailMergeDocumentsAsync(string sTemplateName, string strDealerCode) {
            this.SearchMailMergeDocumentsAsync(sTemplateName, strDealerCode, null);
        }
        
        public void SearchMailMergeDocumentsAsync(string sTemplateName, string strDealerCode, object userState) {
            if ((this.SearchMailMergeDocumentsOperationCompleted == null)) {
                this.SearchMailMergeDocumentsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchMailMergeDocumentsOperationCompleted);
            }
            this.InvokeAsync("SearchMailMergeDocuments", new object[] {
                        sTemplateName,
                        strDealerCode}, this.SearchMailMergeDocumentsOperationCompleted, userState);
        }
        
        private void OnSearchMailMergeDocumentsOperationCompleted(object arg) {
            if ((this.SearchMailMergeDocumentsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchMailMergeDocumentsCompleted(this, new SearchMailMergeDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchMailMergeDocumentsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchMailMergeDocumentsList(string sTemplateName, string strDealerCode, int iMailMergeTypeID) {
            // Here the dealer code is the second value and iMailMergeTypeID comes last. Every
            // other operation in this class puts strDealerCode at the end, so this order must be
            // kept in both this call and the asynchronous one.
            object[] results = this.Invoke("SearchMailMergeDocumentsList", new object[] {
                        sTemplateName,
                        strDealerCode,
                        iMailMergeTypeID});
            // The reply's DataSet is at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchMailMergeDocumentsListAsync(string sTemplateName, string strDealerCode, int iMailMergeTypeID) {
            this.SearchMailMergeDocumentsListAsync(sTemplateName, strDealerCode, iMailMergeTypeID, null);
        }
        
        public void SearchMailMergeDocumentsListAsync(string sTemplateName, string strDealerCode, int iMailMergeTypeID, object userState) {
            if ((this.SearchMailMergeDocumentsListOperationCompleted == null)) {
                this.SearchMailMergeDocumentsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchMailMergeDocumentsListOperationCompleted);
            }
            // Keeps the same order as the synchronous call: name, dealer code, then type ID.
            this.InvokeAsync("SearchMailMergeDocumentsList", new object[] {
                        sTemplateName,
                        strDealerCode,
                        iMailMergeTypeID}, this.SearchMailMergeDocumentsListOperationCompleted, userState);
        }
        
        private void OnSearchMailMergeDocumentsListOperationCompleted(object arg) {
            if ((this.SearchMailMergeDocumentsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchMailMergeDocumentsListCompleted(this, new SearchMailMergeDocumentsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckTemplateName", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckTemplateName(string sTemplateName, string strDealerCode) {
            // Sends the template name and dealer code and blocks until the boolean reply arrives.
            object[] results = this.Invoke("CheckTemplateName", new object[] {
                        sTemplateName,
                        strDealerCode});
            // Unboxes index 0 as bool. There are no ref or out values, so the array holds only
            // this one entry.
            return ((bool)(results[0]));
        }
        
        public void CheckTemplateNameAsync(string sTemplateName, string strDealerCode) {
            this.CheckTemplateNameAsync(sTemplateName, strDealerCode, null);
        }
        
        public void CheckTemplateNameAsync(string sTemplateName, string strDealerCode, object userState) {
            if ((this.CheckTemplateNameOperationCompleted == null)) {
                this.CheckTemplateNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckTemplateNameOperationCompleted);
            }
            // Same two values in the same order; the result reaches the caller only through
            // CheckTemplateNameCompleted.
            this.InvokeAsync("CheckTemplateName", new object[] {
                        sTemplateName,
                        strDealerCode}, this.CheckTemplateNameOperationCompleted, userState);
        }
        
        private void OnCheckTemplateNameOperationCompleted(object arg) {
            if ((this.CheckTemplateNameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The boolean answer is at index 0 of the Results array passed to the typed args.
                this.CheckTemplateNameCompleted(this, new CheckTemplateNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
