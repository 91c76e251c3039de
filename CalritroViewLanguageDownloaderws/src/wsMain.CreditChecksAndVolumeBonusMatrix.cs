/*
 * Gives callers typed access to remote SOAP operations of the wsMain service for credit checks,
 * proposition and tariff lookups, product synchronising, Cv2Avs check results, replenishing
 * formulas and volume bonus matrices. Each operation has a blocking method that packs its
 * arguments into an object array, passes it to the base class's Invoke and casts the first
 * returned element. It also has two Async overloads that start the same request without waiting.
 * Each operation's Async path lazily creates one callback field and reuses it; when the reply
 * arrives, that callback wraps the raw results in the operation's typed event arguments and raises
 * its Completed event. The warning suppression here, and its restore at the end, stop public
 * members without XML documentation from raising warnings.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreditCheckList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CreditCheckList(int CreditCheckID, string strDealerCode) {
            // Invoke finds the SOAP metadata through this method-name string, so the string must
            // match the name of the method it sits in; renaming one without the other makes the
            // call fail at run time. The array is serialised by position against the parameter
            // list, and each value becomes a child element, named after its parameter, inside the
            // wrapper element the attribute asks for. Order and parameter names both matter. The
            // call blocks until the reply is parsed, and a SOAP fault comes out of this line as a
            // SoapException.
            object[] results = this.Invoke("CreditCheckList", new object[] {
                        CreditCheckID,
                        strDealerCode});
            // Element 0 of the result array holds the operation's return value. The DataSet is
            // deserialised fresh from the reply, so editing it changes nothing on the service by
            // itself. If the reply carries no dataset, the cast passes null through instead of
            // throwing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CreditCheckListAsync(int CreditCheckID, string strDealerCode) {
            // This overload passes null as userState. The base class keys outstanding asynchronous
            // calls by their state object and rejects a second concurrent call that uses the same
            // one. A caller that starts overlapping requests must therefore use the three-argument
            // overload with a distinct state for each.
            this.CreditCheckListAsync(CreditCheckID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CreditCheckListAsync(int CreditCheckID, string strDealerCode, object userState) {
            // The callback delegate is built on first use and kept in a field, so every later
            // CreditCheckList call reuses the same instance instead of allocating a new one.
            if ((this.CreditCheckListOperationCompleted == null)) {
                this.CreditCheckListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCreditCheckListOperationCompleted);
            }
            // InvokeAsync returns at once and the request runs in the background. The callback is
            // later posted through the synchronization context that was current when this call
            // started, so a call started on a UI thread finishes on that thread. userState travels
            // with the request unchanged and comes back in the event arguments.
            this.InvokeAsync("CreditCheckList", new object[] {
                        CreditCheckID,
                        strDealerCode}, this.CreditCheckListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished CreditCheckList request. With no handler attached, the reply
        /// is dropped without notice, including any error it carries.
        /// </summary>
        private void OnCreditCheckListOperationCompleted(object arg) {
            if ((this.CreditCheckListCompleted != null)) {
                // The base class passes an InvokeCompletedEventArgs here, so the cast holds. Its
                // whole Results array is handed on, together with the error, the cancelled flag
                // and the caller's state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CreditCheckListCompleted(this, new CreditCheckListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreditCheckStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CreditCheckStatusList(string strDealerCode) {
            // The request wrapper holds one element, for strDealerCode. A null string is left out
            // of the request and reaches the service as null, not as empty text.
            object[] results = this.Invoke("CreditCheckStatusList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CreditCheckStatusListAsync(string strDealerCode) {
            this.CreditCheckStatusListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void CreditCheckStatusListAsync(string strDealerCode, object userState) {
            if ((this.CreditCheckStatusListOperationCompleted == null)) {
                this.CreditCheckStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCreditCheckStatusListOperationCompleted);
            }
            this.InvokeAsync("CreditCheckStatusList", new object[] {
                        strDealerCode}, this.CreditCheckStatusListOperationCompleted, userState);
        }
        
        private void OnCreditCheckStatusListOperationCompleted(object arg) {
            if ((this.CreditCheckStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CreditCheckStatusListCompleted(this, new CreditCheckStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetPropositionID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetPropositionID(int iProductID, string strDealerCode) {
            // The product id is sent as a number every time, because an int cannot be null; 0 goes
            // over the wire as an ordinary value.
            object[] results = this.Invoke("GetPropositionID", new object[] {
                        iProductID,
                        strDealerCode});
            // The reply's first element is cast to string and returned exactly as the service sent
            // it. Any conversion to a number, and any handling of null or non-numeric text, is
            // left to the caller.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void GetPropositionIDAsync(int iProductID, string strDealerCode) {
            this.GetPropositionIDAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetPropositionIDAsync(int iProductID, string strDealerCode, object userState) {
            // The field is checked for null, so only the first asynchronous GetPropositionID call
            // builds the delegate. The two overloads share it.
            if ((this.GetPropositionIDOperationCompleted == null)) {
                this.GetPropositionIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetPropositionIDOperationCompleted);
            }
            // A call started here can be stopped with the base class's CancelAsync, passing the
            // same userState. Its completion is then reported with Cancelled set, not with a
            // result.
            this.InvokeAsync("GetPropositionID", new object[] {
                        iProductID,
                        strDealerCode}, this.GetPropositionIDOperationCompleted, userState);
        }
        
        private void OnGetPropositionIDOperationCompleted(object arg) {
            if ((this.GetPropositionIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers receive this proxy as sender, so one handler attached to several
                // proxies can tell them apart.
                this.GetPropositionIDCompleted(this, new GetPropositionIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetDeviceorTariffID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetDeviceorTariffID(int iProductID, string strDealerCode) {
            // Takes the same two arguments as GetPropositionID and differs only in the operation
            // name sent. That name selects the service method through both the SOAP action and the
            // wrapper element.
            object[] results = this.Invoke("GetDeviceorTariffID", new object[] {
                        iProductID,
                        strDealerCode});
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void GetDeviceorTariffIDAsync(int iProductID, string strDealerCode) {
            this.GetDeviceorTariffIDAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetDeviceorTariffIDAsync(int iProductID, string strDealerCode, object userState) {
            if ((this.GetDeviceorTariffIDOperationCompleted == null)) {
                this.GetDeviceorTariffIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetDeviceorTariffIDOperationCompleted);
            }
            this.InvokeAsync("GetDeviceorTariffID", new object[] {
                        iProductID,
                        strDealerCode}, this.GetDeviceorTariffIDOperationCompleted, userState);
        }
        
        private void OnGetDeviceorTariffIDOperationCompleted(object arg) {
            if ((this.GetDeviceorTariffIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetDeviceorTariffIDCompleted(this, new GetDeviceorTariffIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Get3IDs", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet Get3IDs(int iproposition, int itariffId, int ihandsetid, string[] addtions, string strDealerCode) {
            // The three ints go first, in the order shown. They are followed by the addtions
            // array, which is written as one element with a child for each entry in array order,
            // and then the dealer code.
            object[] results = this.Invoke("Get3IDs", new object[] {
                        iproposition,
                        itariffId,
                        ihandsetid,
                        addtions,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void Get3IDsAsync(int iproposition, int itariffId, int ihandsetid, string[] addtions, string strDealerCode) {
            this.Get3IDsAsync(iproposition, itariffId, ihandsetid, addtions, strDealerCode, null);
        }
        
        /// <remarks/>
        public void Get3IDsAsync(int iproposition, int itariffId, int ihandsetid, string[] addtions, string strDealerCode, object userState) {
            if ((this.Get3IDsOperationCompleted == null)) {
                this.Get3IDsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGet3IDsOperationCompleted);
            }
            // This array must list the same five values, in the same order, as the blocking
            // Get3IDs call. Both paths resolve the operation through the same metadata lookup by
            // name, and a swapped order would still compile.
            this.InvokeAsync("Get3IDs", new object[] {
                        iproposition,
                        itariffId,
                        ihandsetid,
                        addtions,
                        strDealerCode}, this.Get3IDsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Fires whether Get3IDs succeeded, failed or was cancelled. The caller's userState in the
        /// forwarded arguments is the only way to match this reply to the call that started it when
        /// several are outstanding.
        /// </summary>
        private void OnGet3IDsOperationCompleted(object arg) {
            if ((this.Get3IDsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.Get3IDsCompleted(this, new Get3IDsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SynchronisingID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SynchronisingID() {
            // The operation takes no arguments, so an empty array stands for the empty request
            // wrapper.
            object[] results = this.Invoke("SynchronisingID", new object[0]);
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SynchronisingIDAsync() {
            // The pending-call table that rejects a repeated state object belongs to the proxy
            // instance, not to one operation. A null-state call here can therefore clash with a
            // null-state call of another operation on the same proxy that is still running.
            this.SynchronisingIDAsync(null);
        }
        
        /// <remarks/>
        public void SynchronisingIDAsync(object userState) {
            if ((this.SynchronisingIDOperationCompleted == null)) {
                this.SynchronisingIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSynchronisingIDOperationCompleted);
            }
            // Even with no arguments, this registers the shared callback and the caller's state
            // the same way as the operations that take parameters.
            this.InvokeAsync("SynchronisingID", new object[0], this.SynchronisingIDOperationCompleted, userState);
        }
        
        private void OnSynchronisingIDOperationCompleted(object arg) {
            if ((this.SynchronisingIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SynchronisingIDCompleted(this, new SynchronisingIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ProductSynchronizing(System.Data.DataSet DSConsideredProduct, System.Data.DataSet DSProductType, int EmployeeID, string RepositoryURL, System.DateTime FinacialDetailFrom, bool Latest, string RepositoryCode, string DealerCode, ref int SynchronizingID, bool IsSynchronizeWithRRP, int iSiteID) {
            // SynchronizingID is sent as the ninth element like any input. Because it is declared
            // ref, the reply also carries its new value. FinacialDetailFrom is written as an
            // xsd:dateTime, and its Kind decides whether a time-zone offset goes with it.
            object[] results = this.Invoke("ProductSynchronizing", new object[] {
                        DSConsideredProduct,
                        DSProductType,
                        EmployeeID,
                        RepositoryURL,
                        FinacialDetailFrom,
                        Latest,
                        RepositoryCode,
                        DealerCode,
                        SynchronizingID,
                        IsSynchronizeWithRRP,
                        iSiteID});
            // The reply lists the return value first and then each ref parameter, so results[1] is
            // the updated SynchronizingID. Example: a call with SynchronizingID 0 whose reply is
            // {5, 42} returns 5 and leaves the caller's variable at 42. If Invoke throws, this
            // assignment never runs and the caller's variable keeps its old value.
            SynchronizingID = ((int)(results[1]));
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSynchronizingAsync(System.Data.DataSet DSConsideredProduct, System.Data.DataSet DSProductType, int EmployeeID, string RepositoryURL, System.DateTime FinacialDetailFrom, bool Latest, string RepositoryCode, string DealerCode, int SynchronizingID, bool IsSynchronizeWithRRP, int iSiteID) {
            // This overload takes SynchronizingID by value, so none of the caller's variables is
            // updated. The new id comes back only through the completion event.
            this.ProductSynchronizingAsync(DSConsideredProduct, DSProductType, EmployeeID, RepositoryURL, FinacialDetailFrom, Latest, RepositoryCode, DealerCode, SynchronizingID, IsSynchronizeWithRRP, iSiteID, null);
        }
        
        /// <remarks/>
        public void ProductSynchronizingAsync(System.Data.DataSet DSConsideredProduct, System.Data.DataSet DSProductType, int EmployeeID, string RepositoryURL, System.DateTime FinacialDetailFrom, bool Latest, string RepositoryCode, string DealerCode, int SynchronizingID, bool IsSynchronizeWithRRP, int iSiteID, object userState) {
            if ((this.ProductSynchronizingOperationCompleted == null)) {
                this.ProductSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSynchronizingOperationCompleted);
            }
            // The eleven values must match the blocking call's order exactly. The array is typed
            // object[], so passing, say, iSiteID and EmployeeID the wrong way round compiles and
            // only misbehaves at run time.
            this.InvokeAsync("ProductSynchronizing", new object[] {
                        DSConsideredProduct,
                        DSProductType,
                        EmployeeID,
                        RepositoryURL,
                        FinacialDetailFrom,
                        Latest,
                        RepositoryCode,
                        DealerCode,
                        SynchronizingID,
                        IsSynchronizeWithRRP,
                        iSiteID}, this.ProductSynchronizingOperationCompleted, userState);
        }
        
        private void OnProductSynchronizingOperationCompleted(object arg) {
            if ((this.ProductSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The Results array forwarded here has the same layout as in the blocking call:
                // return value at index 0, updated SynchronizingID at index 1.
                this.ProductSynchronizingCompleted(this, new ProductSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Cv2AvsCheckResultList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet Cv2AvsCheckResultList(int Cv2AvsCheckResultID, int CustomerID, int SaleOrderID, string DealerCode) {
            // All three ids are ints, so each is sent as a number in every request, 0 included.
            // Only DealerCode can be absent.
            object[] results = this.Invoke("Cv2AvsCheckResultList", new object[] {
                        Cv2AvsCheckResultID,
                        CustomerID,
                        SaleOrderID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void Cv2AvsCheckResultListAsync(int Cv2AvsCheckResultID, int CustomerID, int SaleOrderID, string DealerCode) {
            this.Cv2AvsCheckResultListAsync(Cv2AvsCheckResultID, CustomerID, SaleOrderID, DealerCode, null);
        }
        
        /// <remarks/>
        public void Cv2AvsCheckResultListAsync(int Cv2AvsCheckResultID, int CustomerID, int SaleOrderID, string DealerCode, object userState) {
            if ((this.Cv2AvsCheckResultListOperationCompleted == null)) {
                this.Cv2AvsCheckResultListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCv2AvsCheckResultListOperationCompleted);
            }
            // The argument order matches the blocking Cv2AvsCheckResultList call: the three ids
            // first, then DealerCode.
            this.InvokeAsync("Cv2AvsCheckResultList", new object[] {
                        Cv2AvsCheckResultID,
                        CustomerID,
                        SaleOrderID,
                        DealerCode}, this.Cv2AvsCheckResultListOperationCompleted, userState);
        }
        
        private void OnCv2AvsCheckResultListOperationCompleted(object arg) {
            if ((this.Cv2AvsCheckResultListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.Cv2AvsCheckResultListCompleted(this, new Cv2AvsCheckResultListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Cv2AvsCheckResultSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet Cv2AvsCheckResultSave(System.Data.DataSet dsChanges, string DealerCode) {
            // The whole dsChanges DataSet, schema and rows, is serialised into the request, so its
            // size drives the request size. It is only read to build the request, and the returned
            // DataSet is a separate object deserialised from the reply.
            object[] results = this.Invoke("Cv2AvsCheckResultSave", new object[] {
                        dsChanges,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void Cv2AvsCheckResultSaveAsync(System.Data.DataSet dsChanges, string DealerCode) {
            this.Cv2AvsCheckResultSaveAsync(dsChanges, DealerCode, null);
        }
        
        /// <remarks/>
        public void Cv2AvsCheckResultSaveAsync(System.Data.DataSet dsChanges, string DealerCode, object userState) {
            if ((this.Cv2AvsCheckResultSaveOperationCompleted == null)) {
                this.Cv2AvsCheckResultSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCv2AvsCheckResultSaveOperationCompleted);
            }
            this.InvokeAsync("Cv2AvsCheckResultSave", new object[] {
                        dsChanges,
                        DealerCode}, this.Cv2AvsCheckResultSaveOperationCompleted, userState);
        }
        
        private void OnCv2AvsCheckResultSaveOperationCompleted(object arg) {
            if ((this.Cv2AvsCheckResultSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the reply of the asynchronous save. The returned DataSet stays inside
                // the event arguments and is not merged into the dsChanges the caller passed in.
                this.Cv2AvsCheckResultSaveCompleted(this, new Cv2AvsCheckResultSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReplenishingFormulaList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReplenishingFormulaList(int ReplenishingFormulaID, string Name, string Description, string strDealerCode) {
            // Name and Description become XML element names in the request. Renaming these C#
            // parameters changes what the service receives even if their order stays the same.
            object[] results = this.Invoke("ReplenishingFormulaList", new object[] {
                        ReplenishingFormulaID,
                        Name,
                        Description,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReplenishingFormulaListAsync(int ReplenishingFormulaID, string Name, string Description, string strDealerCode) {
            this.ReplenishingFormulaListAsync(ReplenishingFormulaID, Name, Description, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReplenishingFormulaListAsync(int ReplenishingFormulaID, string Name, string Description, string strDealerCode, object userState) {
            if ((this.ReplenishingFormulaListOperationCompleted == null)) {
                this.ReplenishingFormulaListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReplenishingFormulaListOperationCompleted);
            }
            this.InvokeAsync("ReplenishingFormulaList", new object[] {
                        ReplenishingFormulaID,
                        Name,
                        Description,
                        strDealerCode}, this.ReplenishingFormulaListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised only for ReplenishingFormulaList replies. The save operation below uses its own
        /// callback field and event, so handlers for one never see results of the other.
        /// </summary>
        private void OnReplenishingFormulaListOperationCompleted(object arg) {
            if ((this.ReplenishingFormulaListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReplenishingFormulaListCompleted(this, new ReplenishingFormulaListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReplenishingFormulaSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReplenishingFormulaSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("ReplenishingFormulaSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReplenishingFormulaSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ReplenishingFormulaSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReplenishingFormulaSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Attach a handler to ReplenishingFormulaSaveCompleted before calling this overload.
            // Nothing stores the reply, so a handler added after it arrives misses the returned
            // DataSet.
            if ((this.ReplenishingFormulaSaveOperationCompleted == null)) {
                this.ReplenishingFormulaSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReplenishingFormulaSaveOperationCompleted);
            }
            this.InvokeAsync("ReplenishingFormulaSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ReplenishingFormulaSaveOperationCompleted, userState);
        }
        
        private void OnReplenishingFormulaSaveOperationCompleted(object arg) {
            if ((this.ReplenishingFormulaSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReplenishingFormulaSaveCompleted(this, new ReplenishingFormulaSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusConnectionTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusConnectionTypeList(string strDealerCode, int iVolumeBonusConnectionTypeID) {
            // Unlike most operations here, the dealer code comes first. The array mirrors that
            // order, and putting the id first would compile but send each value under the wrong
            // element.
            object[] results = this.Invoke("VolumeBonusConnectionTypeList", new object[] {
                        strDealerCode,
                        iVolumeBonusConnectionTypeID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void VolumeBonusConnectionTypeListAsync(string strDealerCode, int iVolumeBonusConnectionTypeID) {
            this.VolumeBonusConnectionTypeListAsync(strDealerCode, iVolumeBonusConnectionTypeID, null);
        }
        
        /// <remarks/>
        public void VolumeBonusConnectionTypeListAsync(string strDealerCode, int iVolumeBonusConnectionTypeID, object userState) {
            if ((this.VolumeBonusConnectionTypeListOperationCompleted == null)) {
                this.VolumeBonusConnectionTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusConnectionTypeListOperationCompleted);
            }
            // The asynchronous array keeps the same dealer-code-first order as the blocking call.
            this.InvokeAsync("VolumeBonusConnectionTypeList", new object[] {
                        strDealerCode,
                        iVolumeBonusConnectionTypeID}, this.VolumeBonusConnectionTypeListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusConnectionTypeListOperationCompleted(object arg) {
            if ((this.VolumeBonusConnectionTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusConnectionTypeListCompleted(this, new VolumeBonusConnectionTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusMatrix", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusMatrix(int iNetworkID, string strDealerCode) {
            // Sends one network id with the dealer code. The DataSet that comes back is
            // deserialised from whatever tables the reply describes.
            object[] results = this.Invoke("VolumeBonusMatrix", new object[] {
                        iNetworkID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void VolumeBonusMatrixAsync(int iNetworkID, string strDealerCode) {
            this.VolumeBonusMatrixAsync(iNetworkID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void VolumeBonusMatrixAsync(int iNetworkID, string strDealerCode, object userState) {
            if ((this.VolumeBonusMatrixOperationCompleted == null)) {
                this.VolumeBonusMatrixOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusMatrixOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusMatrix", new object[] {
                        iNetworkID,
                        strDealerCode}, this.VolumeBonusMatrixOperationCompleted, userState);
        }
        
        private void OnVolumeBonusMatrixOperationCompleted(object arg) {
            if ((this.VolumeBonusMatrixCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusMatrixCompleted(this, new VolumeBonusMatrixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusMatrixList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusMatrixList(int iVBMatrixID, string strDealerCode) {
            // Shares its argument shape and reply type with VolumeBonusMatrix but is a separate
            // service operation. The name string and SOAP action URI are the only things that
            // choose between them.
            object[] results = this.Invoke("VolumeBonusMatrixList", new object[] {
                        iVBMatrixID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void VolumeBonusMatrixListAsync(int iVBMatrixID, string strDealerCode) {
            this.VolumeBonusMatrixListAsync(iVBMatrixID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void VolumeBonusMatrixListAsync(int iVBMatrixID, string strDealerCode, object userState) {
            if ((this.VolumeBonusMatrixListOperationCompleted == null)) {
                this.VolumeBonusMatrixListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusMatrixListOperationCompleted);
            }
            this.InvokeAsync("VolumeBonusMatrixList", new object[] {
                        iVBMatrixID,
                        strDealerCode}, this.VolumeBonusMatrixListOperationCompleted, userState);
        }
        
        private void OnVolumeBonusMatrixListOperationCompleted(object arg) {
            if ((this.VolumeBonusMatrixListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.VolumeBonusMatrixListCompleted(this, new VolumeBonusMatrixListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusMatrixSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusMatrixSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("VolumeBonusMatrixSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // If Invoke throws, this cast is never reached, so a failed save returns no DataSet
            // and leaves dsChanges as it was.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void VolumeBonusMatrixSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.VolumeBonusMatrixSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void VolumeBonusMatrixSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.VolumeBonusMatrixSaveOperationCompleted == null)) {
                this.VolumeBonusMatrixSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusMatrixSaveOperationCompleted);
            }
            // Starts the save and returns at once. Whether it succeeded is known only when
            // VolumeBonusMatrixSaveCompleted fires.
            this.InvokeAsync("VolumeBonusMatrixSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.VolumeBonusMatrixSaveOperationCompleted, userState);
        }
        
        private void OnVolumeBonusMatrixSaveOperationCompleted(object arg) {
            if ((this.VolumeBonusMatrixSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler gets the returned DataSet inside the typed arguments, or the Error
                // if the request failed, on the context captured when the save started.
                this.VolumeBonusMatrixSaveCompleted(this, new VolumeBonusMatrixSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
