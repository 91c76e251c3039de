/*
 * A SOAP client for the remote wsMain service that covers its self-bill, account-code,
 * adjustment-category and pending supplier credit note operations. Each operation comes in a
 * synchronous form, which blocks in Invoke and casts the first result, and a pair of asynchronous
 * forms, which start the call through InvokeAsync and return at once. When an asynchronous call
 * finishes, the base class hands an InvokeCompletedEventArgs to a callback method here, which
 * wraps it in the operation's own event arguments and raises the matching Completed event. The
 * per-operation callback delegates are instance fields created on first use and then reused. The
 * dealer code is sent as an ordinary argument on every call.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.ComponentModel;
    using System.Xml.Serialization;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Completion callback for the asynchronous SelfBillCommissionStatmentDetailsRePrint1 call,
        /// run by the base class when the response or an error arrives; it forwards the outcome to
        /// subscribers of the matching Completed event.
        /// </summary>
        private void OnSelfBillCommissionStatmentDetailsRePrint1OperationCompleted(object arg) {
            // With no subscriber, the result, any exception and the cancelled flag are all dropped
            // without a trace, so callers of the Async methods must attach a handler before
            // starting the call.
            if ((this.SelfBillCommissionStatmentDetailsRePrint1Completed != null)) {
                // The base class always passes an InvokeCompletedEventArgs as the callback state,
                // so this cast holds for callbacks queued by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results carries the deserialized return values, Error any SOAP fault or
                // transport exception, and UserState the token the caller passed in, which lets
                // one handler tell concurrent calls apart.
                this.SelfBillCommissionStatmentDetailsRePrint1Completed(this, new SelfBillCommissionStatmentDetailsRePrint1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveSelfBill", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveSelfBill(string strDealerCode, System.Data.DataSet dsChanges, System.DateTime CutOffDate) {
            // The argument array is matched to the method's parameters by position, so its order
            // must follow the signature exactly: dealer code, changed DataSet, cut-off date. A
            // SOAP fault or network error is thrown from here rather than returned.
            object[] results = this.Invoke("SaveSelfBill", new object[] {
                        strDealerCode,
                        dsChanges,
                        CutOffDate});
            // Element zero of the results array is the service's return value; a null result stays
            // null after the cast, so callers should check before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveSelfBillAsync(string strDealerCode, System.Data.DataSet dsChanges, System.DateTime CutOffDate) {
            // Passes a null user state, so the call cannot be told apart from other pending calls
            // in the Completed handler.
            this.SaveSelfBillAsync(strDealerCode, dsChanges, CutOffDate, null);
        }
        
        /// <remarks/>
        public void SaveSelfBillAsync(string strDealerCode, System.Data.DataSet dsChanges, System.DateTime CutOffDate, object userState) {
            // The callback delegate is built once and kept in a field, so repeated asynchronous
            // calls reuse it instead of allocating a new delegate each time.
            if ((this.SaveSelfBillOperationCompleted == null)) {
                // Binding to the instance method makes completion run
                // OnSaveSelfBillOperationCompleted on this client, which raises
                // SaveSelfBillCompleted.
                this.SaveSelfBillOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveSelfBillOperationCompleted);
            }
            // Returns at once; a non-null userState must be unique among calls still pending on
            // this client, because the base class tracks outstanding calls by that object and
            // CancelAsync looks them up by it.
            this.InvokeAsync("SaveSelfBill", new object[] {
                        strDealerCode,
                        dsChanges,
                        CutOffDate}, this.SaveSelfBillOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveSelfBillCompleted with the returned DataSet wrapped in
        /// SaveSelfBillCompletedEventArgs, or with the error if the call failed.
        /// </summary>
        private void OnSaveSelfBillOperationCompleted(object arg) {
            if ((this.SaveSelfBillCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event arguments are built from the full results array, so reading their
                // result after a failure or cancellation is not meaningful; check Error and
                // Cancelled first.
                this.SaveSelfBillCompleted(this, new SaveSelfBillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveSelfBillByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaveSelfBillByte(string strDealerCode, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] arrChanges, System.DateTime CutOffDate) {
            // Same operation shape as SaveSelfBill, but the changes travel as a byte array that
            // the XML serializer writes as base64 text, because the parameter and return value are
            // marked base64Binary.
            object[] results = this.Invoke("SaveSelfBillByte", new object[] {
                        strDealerCode,
                        arrChanges,
                        CutOffDate});
            // The base64 response element is decoded back into a byte array before it reaches this
            // cast; an empty response element gives a zero-length array, a missing one null.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaveSelfBillByteAsync(string strDealerCode, byte[] arrChanges, System.DateTime CutOffDate) {
            // Short form with a null user state, for callers that run one save at a time.
            this.SaveSelfBillByteAsync(strDealerCode, arrChanges, CutOffDate, null);
        }
        
        /// <remarks/>
        public void SaveSelfBillByteAsync(string strDealerCode, byte[] arrChanges, System.DateTime CutOffDate, object userState) {
            // The delegate for the byte variant is kept apart from the DataSet variant's, so the
            // two kinds of save raise separate Completed events.
            if ((this.SaveSelfBillByteOperationCompleted == null)) {
                this.SaveSelfBillByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveSelfBillByteOperationCompleted);
            }
            // Sent under the SaveSelfBillByte method name, which here refers to the three-argument
            // overload only, because the five-argument overload is registered under a different
            // message name.
            this.InvokeAsync("SaveSelfBillByte", new object[] {
                        strDealerCode,
                        arrChanges,
                        CutOffDate}, this.SaveSelfBillByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the decoded byte array result, or the error, to SaveSelfBillByteCompleted
        /// subscribers.
        /// </summary>
        private void OnSaveSelfBillByteOperationCompleted(object arg) {
            if ((this.SaveSelfBillByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveSelfBillByteCompleted(this, new SaveSelfBillByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveSelfBillByteReturnPrintData", RequestElementName="SaveSelfBillByteReturnPrintData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaveSelfBillByteReturnPrintDataResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaveSelfBillByteReturnPrintDataResult", DataType="base64Binary")]
        [System.Web.Services.WebMethodAttribute(MessageName="SaveSelfBillByte1")]
        public byte[] SaveSelfBillByte(string strDealerCode, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] arrChanges, System.DateTime CutOffDate, bool CalledFromSelfBill, bool bInvoiceAF) {
            // The C# name SaveSelfBillByte is overloaded, so this call goes out under the message
            // name SaveSelfBillByte1 from the WebMethod attribute; the base class finds the
            // serialization details by that name, and the wire request still uses the
            // SaveSelfBillByteReturnPrintData element and SOAP action.
            object[] results = this.Invoke("SaveSelfBillByte1", new object[] {
                        strDealerCode,
                        arrChanges,
                        CutOffDate,
                        CalledFromSelfBill,
                        bInvoiceAF});
            // The response element is SaveSelfBillByteReturnPrintDataResult rather than the
            // default name, as the return attribute sets, so renaming it breaks deserialization.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaveSelfBillByte1Async(string strDealerCode, byte[] arrChanges, System.DateTime CutOffDate, bool CalledFromSelfBill, bool bInvoiceAF) {
            // The asynchronous form takes the message name with the 1 suffix because C#
            // overloading alone cannot separate it from the three-argument SaveSelfBillByteAsync.
            this.SaveSelfBillByte1Async(strDealerCode, arrChanges, CutOffDate, CalledFromSelfBill, bInvoiceAF, null);
        }
        
        /// <remarks/>
        public void SaveSelfBillByte1Async(string strDealerCode, byte[] arrChanges, System.DateTime CutOffDate, bool CalledFromSelfBill, bool bInvoiceAF, object userState) {
            // Kept in its own field, so results from the five-argument save never reach
            // SaveSelfBillByteCompleted handlers.
            if ((this.SaveSelfBillByte1OperationCompleted == null)) {
                this.SaveSelfBillByte1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveSelfBillByte1OperationCompleted);
            }
            // The two flags are appended after the cut-off date in the same order as the
            // signature; swapping CalledFromSelfBill and bInvoiceAF would send each value under
            // the other's name.
            this.InvokeAsync("SaveSelfBillByte1", new object[] {
                        strDealerCode,
                        arrChanges,
                        CutOffDate,
                        CalledFromSelfBill,
                        bInvoiceAF}, this.SaveSelfBillByte1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveSelfBillByte1Completed, the only event through which asynchronous callers of
        /// the five-argument save receive its byte array result.
        /// </summary>
        private void OnSaveSelfBillByte1OperationCompleted(object arg) {
            if ((this.SaveSelfBillByte1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveSelfBillByte1Completed(this, new SaveSelfBillByte1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillAutoContraList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillAutoContraList(string strDealerCode, int DealerId, System.DateTime CutOffDate) {
            // Sends both the dealer code and the numeric DealerId; the two are passed as given,
            // with no check here that they refer to the same dealer.
            object[] results = this.Invoke("SelfBillAutoContraList", new object[] {
                        strDealerCode,
                        DealerId,
                        CutOffDate});
            // Returns the DataSet from the response, or null when the service returns none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SelfBillAutoContraListAsync(string strDealerCode, int DealerId, System.DateTime CutOffDate) {
            // Null user state form of the contra list request.
            this.SelfBillAutoContraListAsync(strDealerCode, DealerId, CutOffDate, null);
        }
        
        /// <remarks/>
        public void SelfBillAutoContraListAsync(string strDealerCode, int DealerId, System.DateTime CutOffDate, object userState) {
            // First asynchronous contra list call creates the delegate; later calls reuse it.
            if ((this.SelfBillAutoContraListOperationCompleted == null)) {
                this.SelfBillAutoContraListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillAutoContraListOperationCompleted);
            }
            // Argument order matches the synchronous SelfBillAutoContraList so both paths
            // serialize the same request.
            this.InvokeAsync("SelfBillAutoContraList", new object[] {
                        strDealerCode,
                        DealerId,
                        CutOffDate}, this.SelfBillAutoContraListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the contra list DataSet, or the failure, to SelfBillAutoContraListCompleted
        /// handlers.
        /// </summary>
        private void OnSelfBillAutoContraListOperationCompleted(object arg) {
            if ((this.SelfBillAutoContraListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillAutoContraListCompleted(this, new SelfBillAutoContraListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillAutoSettle", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SelfBillAutoSettle(string strDealerCode, System.Data.DataSet Dealer, int SiteID, int EmpID, System.DateTime CutOffDate, System.DateTime AllocationDate) {
            // The results array is ignored because the operation returns nothing; the only way a
            // failure shows here is an exception thrown by Invoke.
            this.Invoke("SelfBillAutoSettle", new object[] {
                        strDealerCode,
                        Dealer,
                        SiteID,
                        EmpID,
                        CutOffDate,
                        AllocationDate});
        }
        
        /// <remarks/>
        public void SelfBillAutoSettleAsync(string strDealerCode, System.Data.DataSet Dealer, int SiteID, int EmpID, System.DateTime CutOffDate, System.DateTime AllocationDate) {
            // Null user state form; two such calls cannot be separated in the completion handler.
            this.SelfBillAutoSettleAsync(strDealerCode, Dealer, SiteID, EmpID, CutOffDate, AllocationDate, null);
        }
        
        /// <remarks/>
        public void SelfBillAutoSettleAsync(string strDealerCode, System.Data.DataSet Dealer, int SiteID, int EmpID, System.DateTime CutOffDate, System.DateTime AllocationDate, object userState) {
            // Lazily created callback for the settle operation, shared by every later call on this
            // instance.
            if ((this.SelfBillAutoSettleOperationCompleted == null)) {
                this.SelfBillAutoSettleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillAutoSettleOperationCompleted);
            }
            // Six arguments are sent in signature order, with the two DateTime values carried as
            // XML dateTime values whose Kind decides whether an offset is written.
            this.InvokeAsync("SelfBillAutoSettle", new object[] {
                        strDealerCode,
                        Dealer,
                        SiteID,
                        EmpID,
                        CutOffDate,
                        AllocationDate}, this.SelfBillAutoSettleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for a call with no return value, so subscribers learn only whether it
        /// succeeded, failed or was cancelled.
        /// </summary>
        private void OnSelfBillAutoSettleOperationCompleted(object arg) {
            if ((this.SelfBillAutoSettleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Uses the plain AsyncCompletedEventArgs instead of a dedicated type, since there
                // is no result to expose; Results from the base class is left unused.
                this.SelfBillAutoSettleCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillExport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillExport(string strDealerCode, int SelfBillID) {
            // Requests export data for a single self-bill by its numeric id, alongside the dealer
            // code.
            object[] results = this.Invoke("SelfBillExport", new object[] {
                        strDealerCode,
                        SelfBillID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SelfBillExportAsync(string strDealerCode, int SelfBillID) {
            // Null user state form of the export call.
            this.SelfBillExportAsync(strDealerCode, SelfBillID, null);
        }
        
        /// <remarks/>
        public void SelfBillExportAsync(string strDealerCode, int SelfBillID, object userState) {
            // Created once and reused for every asynchronous export on this client.
            if ((this.SelfBillExportOperationCompleted == null)) {
                this.SelfBillExportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillExportOperationCompleted);
            }
            this.InvokeAsync("SelfBillExport", new object[] {
                        strDealerCode,
                        SelfBillID}, this.SelfBillExportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Passes the exported DataSet, or the error, on to SelfBillExportCompleted handlers.
        /// </summary>
        private void OnSelfBillExportOperationCompleted(object arg) {
            if ((this.SelfBillExportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillExportCompleted(this, new SelfBillExportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountCodeSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccountCodeSelect(string Accountcode, string AccountType, string strDealerCode) {
            // The first two arguments are the account code and type to look up, the dealer code
            // last, matching the order the service expects for this operation.
            object[] results = this.Invoke("AccountCodeSelect", new object[] {
                        Accountcode,
                        AccountType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AccountCodeSelectAsync(string Accountcode, string AccountType, string strDealerCode) {
            // Null user state form of the account code lookup.
            this.AccountCodeSelectAsync(Accountcode, AccountType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AccountCodeSelectAsync(string Accountcode, string AccountType, string strDealerCode, object userState) {
            // Callback delegate for account code lookups, built on first use.
            if ((this.AccountCodeSelectOperationCompleted == null)) {
                this.AccountCodeSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountCodeSelectOperationCompleted);
            }
            this.InvokeAsync("AccountCodeSelect", new object[] {
                        Accountcode,
                        AccountType,
                        strDealerCode}, this.AccountCodeSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AccountCodeSelectCompleted with the lookup DataSet or the failure.
        /// </summary>
        private void OnAccountCodeSelectOperationCompleted(object arg) {
            if ((this.AccountCodeSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AccountCodeSelectCompleted(this, new AccountCodeSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountCodeUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccountCodeUpdate(System.Data.DataSet ds, string strDealerCode) {
            // Unlike the self-bill calls, the DataSet comes first and the dealer code second here;
            // the argument array mirrors that order.
            object[] results = this.Invoke("AccountCodeUpdate", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AccountCodeUpdateAsync(System.Data.DataSet ds, string strDealerCode) {
            // Null user state form of the account code update.
            this.AccountCodeUpdateAsync(ds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AccountCodeUpdateAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // Lazily created and cached callback for account code updates.
            if ((this.AccountCodeUpdateOperationCompleted == null)) {
                this.AccountCodeUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountCodeUpdateOperationCompleted);
            }
            this.InvokeAsync("AccountCodeUpdate", new object[] {
                        ds,
                        strDealerCode}, this.AccountCodeUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the DataSet returned after the update, or the error, to AccountCodeUpdateCompleted
        /// handlers.
        /// </summary>
        private void OnAccountCodeUpdateOperationCompleted(object arg) {
            if ((this.AccountCodeUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AccountCodeUpdateCompleted(this, new AccountCodeUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountTypeSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccountTypeSelect(string strDealerCode) {
            // Takes only the dealer code, so the whole request body is that single string.
            object[] results = this.Invoke("AccountTypeSelect", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AccountTypeSelectAsync(string strDealerCode) {
            // Null user state form of the account type lookup.
            this.AccountTypeSelectAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void AccountTypeSelectAsync(string strDealerCode, object userState) {
            // Built on the first asynchronous account type lookup and reused afterwards.
            if ((this.AccountTypeSelectOperationCompleted == null)) {
                this.AccountTypeSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountTypeSelectOperationCompleted);
            }
            this.InvokeAsync("AccountTypeSelect", new object[] {
                        strDealerCode}, this.AccountTypeSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AccountTypeSelectCompleted with the returned DataSet or the error.
        /// </summary>
        private void OnAccountTypeSelectOperationCompleted(object arg) {
            if ((this.AccountTypeSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AccountTypeSelectCompleted(this, new AccountTypeSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListAdjustmentCategory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListAdjustmentCategory(string strDealerCode) {
            // One of three adjustment category reads that each send only the dealer code and
            // return a DataSet; they differ only in the remote operation named.
            object[] results = this.Invoke("ListAdjustmentCategory", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListAdjustmentCategoryAsync(string strDealerCode) {
            // Null user state form of the category list call.
            this.ListAdjustmentCategoryAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListAdjustmentCategoryAsync(string strDealerCode, object userState) {
            // Separate cached delegate, so list results never reach the handlers of the other
            // category reads.
            if ((this.ListAdjustmentCategoryOperationCompleted == null)) {
                this.ListAdjustmentCategoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListAdjustmentCategoryOperationCompleted);
            }
            this.InvokeAsync("ListAdjustmentCategory", new object[] {
                        strDealerCode}, this.ListAdjustmentCategoryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the category list, or the failure, to ListAdjustmentCategoryCompleted
        /// subscribers.
        /// </summary>
        private void OnListAdjustmentCategoryOperationCompleted(object arg) {
            if ((this.ListAdjustmentCategoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListAdjustmentCategoryCompleted(this, new ListAdjustmentCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListAdjustmentCategoryForMatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListAdjustmentCategoryForMatch(string strDealerCode) {
            // Same request shape as ListAdjustmentCategory but sent to the ForMatch operation, so
            // the two must not be swapped even though their signatures match.
            object[] results = this.Invoke("ListAdjustmentCategoryForMatch", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListAdjustmentCategoryForMatchAsync(string strDealerCode) {
            // Null user state form of the ForMatch list call.
            this.ListAdjustmentCategoryForMatchAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListAdjustmentCategoryForMatchAsync(string strDealerCode, object userState) {
            // Callback delegate kept for ForMatch list calls, created on first use.
            if ((this.ListAdjustmentCategoryForMatchOperationCompleted == null)) {
                this.ListAdjustmentCategoryForMatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListAdjustmentCategoryForMatchOperationCompleted);
            }
            this.InvokeAsync("ListAdjustmentCategoryForMatch", new object[] {
                        strDealerCode}, this.ListAdjustmentCategoryForMatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListAdjustmentCategoryForMatchCompleted with the returned DataSet or the error.
        /// </summary>
        private void OnListAdjustmentCategoryForMatchOperationCompleted(object arg) {
            if ((this.ListAdjustmentCategoryForMatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListAdjustmentCategoryForMatchCompleted(this, new ListAdjustmentCategoryForMatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AdjustmentCategorySelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AdjustmentCategorySelect(string strDealerCode) {
            // Third dealer-code-only category read, sent to AdjustmentCategorySelect.
            object[] results = this.Invoke("AdjustmentCategorySelect", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AdjustmentCategorySelectAsync(string strDealerCode) {
            // Null user state form of the category select call.
            this.AdjustmentCategorySelectAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void AdjustmentCategorySelectAsync(string strDealerCode, object userState) {
            // Lazily built callback for category selects, reused across calls.
            if ((this.AdjustmentCategorySelectOperationCompleted == null)) {
                this.AdjustmentCategorySelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdjustmentCategorySelectOperationCompleted);
            }
            this.InvokeAsync("AdjustmentCategorySelect", new object[] {
                        strDealerCode}, this.AdjustmentCategorySelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Passes the selected categories, or the failure, to AdjustmentCategorySelectCompleted
        /// handlers.
        /// </summary>
        private void OnAdjustmentCategorySelectOperationCompleted(object arg) {
            if ((this.AdjustmentCategorySelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdjustmentCategorySelectCompleted(this, new AdjustmentCategorySelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AdjustmentCategoryUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AdjustmentCategoryUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends the changed DataSet ahead of the dealer code, the same order as
            // AccountCodeUpdate and the reverse of the save operations.
            object[] results = this.Invoke("AdjustmentCategoryUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AdjustmentCategoryUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Null user state form of the category update.
            this.AdjustmentCategoryUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AdjustmentCategoryUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Created once per client for category updates.
            if ((this.AdjustmentCategoryUpdateOperationCompleted == null)) {
                this.AdjustmentCategoryUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdjustmentCategoryUpdateOperationCompleted);
            }
            this.InvokeAsync("AdjustmentCategoryUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.AdjustmentCategoryUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AdjustmentCategoryUpdateCompleted with the DataSet the service returns after the
        /// update, or the error.
        /// </summary>
        private void OnAdjustmentCategoryUpdateOperationCompleted(object arg) {
            if ((this.AdjustmentCategoryUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdjustmentCategoryUpdateCompleted(this, new AdjustmentCategoryUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNotePendingListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SupplierCreditNotePendingListByte(int iLoggedinSite, string strDealerCode) {
            // Takes the logged-in site id first, then the dealer code, and returns the pending
            // list as base64-decoded bytes rather than a DataSet.
            object[] results = this.Invoke("SupplierCreditNotePendingListByte", new object[] {
                        iLoggedinSite,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNotePendingListByteAsync(int iLoggedinSite, string strDealerCode) {
            // Null user state form of the byte pending list call.
            this.SupplierCreditNotePendingListByteAsync(iLoggedinSite, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNotePendingListByteAsync(int iLoggedinSite, string strDealerCode, object userState) {
            // Its own delegate field, so byte results are not delivered to the DataSet variant's
            // event.
            if ((this.SupplierCreditNotePendingListByteOperationCompleted == null)) {
                this.SupplierCreditNotePendingListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNotePendingListByteOperationCompleted);
            }
            this.InvokeAsync("SupplierCreditNotePendingListByte", new object[] {
                        iLoggedinSite,
                        strDealerCode}, this.SupplierCreditNotePendingListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the byte array, or the failure, to SupplierCreditNotePendingListByteCompleted
        /// handlers.
        /// </summary>
        private void OnSupplierCreditNotePendingListByteOperationCompleted(object arg) {
            if ((this.SupplierCreditNotePendingListByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierCreditNotePendingListByteCompleted(this, new SupplierCreditNotePendingListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNotePendingList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNotePendingList(int iLoggedinSite, string strDealerCode) {
            // Same arguments as the byte variant, but the response is read as a DataSet.
            object[] results = this.Invoke("SupplierCreditNotePendingList", new object[] {
                        iLoggedinSite,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNotePendingListAsync(int iLoggedinSite, string strDealerCode) {
            // Null user state form of the DataSet pending list call.
            this.SupplierCreditNotePendingListAsync(iLoggedinSite, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNotePendingListAsync(int iLoggedinSite, string strDealerCode, object userState) {
            // Lazily created callback for the DataSet pending list, reused after the first call.
            if ((this.SupplierCreditNotePendingListOperationCompleted == null)) {
                this.SupplierCreditNotePendingListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNotePendingListOperationCompleted);
            }
            this.InvokeAsync("SupplierCreditNotePendingList", new object[] {
                        iLoggedinSite,
                        strDealerCode}, this.SupplierCreditNotePendingListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SupplierCreditNotePendingListCompleted with the returned DataSet or the error;
        /// like every callback here, it does nothing when no handler is attached.
        /// </summary>
        private void OnSupplierCreditNotePendingListOperationCompleted(object arg) {
            if ((this.SupplierCreditNotePendingListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierCreditNotePendingListCompleted(this, new SupplierCreditNotePendingListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
