namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// There is one SendOrPostCallback per web operation, each wrapping the matching
        /// On...OperationCompleted method. Each stays null until its operation is first called
        /// asynchronously.
        /// </summary>
        private System.Threading.SendOrPostCallback SearchSelfInvoicesForPeriodOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchSelfInvoicesForPeriod1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchSelfInvoicesForFreeTextOnlyOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchSelfInvoicesForFreeTextOnly1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderDataListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InitialisationRetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InitialisationRetailPrimaryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InitialisationRetailPrimaryByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InitialisationRetailSecondaryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InitialisationRetailSecondaryByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DBReadNewUpdatesOperationCompleted;
        
        private System.Threading.SendOrPostCallback DBUpdateAvailableOperationCompleted;
        
        private System.Threading.SendOrPostCallback DBUpdateAvailableWithDetailsOperationCompleted;
        
        #if false // repeated: built from wsMain.DealAndFulfilmentEvents.cs, wsMain.DatabaseUpdateAndDealerReturnEvents.cs
        /// <summary>
        /// The completion handlers are plain private delegate fields. Each On...OperationCompleted
        /// method checks its field for null before raising it.
        /// </summary>
        private SearchSelfInvoicesForPeriodCompletedEventHandler SearchSelfInvoicesForPeriodCompleted;
        
        private SearchSelfInvoicesForPeriod1CompletedEventHandler SearchSelfInvoicesForPeriod1Completed;
        
        private SearchSelfInvoicesForFreeTextOnlyCompletedEventHandler SearchSelfInvoicesForFreeTextOnlyCompleted;
        
        private SearchSelfInvoicesForFreeTextOnly1CompletedEventHandler SearchSelfInvoicesForFreeTextOnly1Completed;
        
        private SaleOrderDataListCompletedEventHandler SaleOrderDataListCompleted;
        
        private InitialisationRetailListCompletedEventHandler InitialisationRetailListCompleted;
        
        private InitialisationRetailPrimaryListCompletedEventHandler InitialisationRetailPrimaryListCompleted;
        
        private InitialisationRetailPrimaryByteListCompletedEventHandler InitialisationRetailPrimaryByteListCompleted;
        
        private InitialisationRetailSecondaryListCompletedEventHandler InitialisationRetailSecondaryListCompleted;
        
        private InitialisationRetailSecondaryByteListCompletedEventHandler InitialisationRetailSecondaryByteListCompleted;
        
        private DBReadNewUpdatesCompletedEventHandler DBReadNewUpdatesCompleted;
        
        private DBUpdateAvailableCompletedEventHandler DBUpdateAvailableCompleted;
        
        private DBUpdateAvailableWithDetailsCompletedEventHandler DBUpdateAvailableWithDetailsCompleted;
        #endif
        
        /// <summary>
        /// The synchronous call blocks until the response arrives, and a SOAP fault from the
        /// service surfaces as an exception thrown by Invoke. CutOffDate is written as an
        /// xs:dateTime, so its DateTimeKind decides whether an offset goes on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchSelfInvoicesForPeriod", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchSelfInvoicesForPeriod(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate) {
            // Array elements are matched to the declared parameters by position, so this order has
            // to follow the signature. The date is sent even when IgnoreDate is true.
            object[] results = this.Invoke("SearchSelfInvoicesForPeriod", new object[] {
                        strDealerCode,
                        CutOffDate,
                        IgnoreDate});
            // results[0] always holds the return value. Out and ref values, where an operation has
            // them, follow from index 1.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passing a null userState means two overlapping calls through this overload share the
        /// same state. The protocol rejects a second outstanding call with a state already in use,
        /// so pass a distinct userState to run calls in parallel.
        /// </summary>
        public void SearchSelfInvoicesForPeriodAsync(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate) {
            this.SearchSelfInvoicesForPeriodAsync(strDealerCode, CutOffDate, IgnoreDate, null);
        }
        
        public void SearchSelfInvoicesForPeriodAsync(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate, object userState) {
            // The callback delegate is built on the first async call and reused for every later
            // one on this instance.
            if ((this.SearchSelfInvoicesForPeriodOperationCompleted == null)) {
                this.SearchSelfInvoicesForPeriodOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchSelfInvoicesForPeriodOperationCompleted);
            }
            // InvokeAsync returns at once. The completion is posted through the
            // SynchronizationContext captured here, so in a UI application the handler runs on the
            // thread that started the call.
            this.InvokeAsync("SearchSelfInvoicesForPeriod", new object[] {
                        strDealerCode,
                        CutOffDate,
                        IgnoreDate}, this.SearchSelfInvoicesForPeriodOperationCompleted, userState);
        }
        
        /// <summary>
        /// arg is always the InvokeCompletedEventArgs built by the protocol. If no handler is set,
        /// the result and any error are dropped.
        /// </summary>
        private void OnSearchSelfInvoicesForPeriodOperationCompleted(object arg) {
            if ((this.SearchSelfInvoicesForPeriodCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through unchanged. A handler has to check them
                // before touching the results, because on a fault there is no usable return value.
                this.SearchSelfInvoicesForPeriodCompletedEvent(this, new SearchSelfInvoicesForPeriodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This overload shares its C# name with the three-argument version. MessageName gives it
        /// the separate key "SearchSelfInvoicesForPeriod1", which the Invoke calls below use to
        /// find it. On the wire the request and response elements carry the WithDealerIds names,
        /// not the C# name.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="SearchSelfInvoicesForPeriod1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchSelfInvoicesForPeriodWithDealerIds" +
            "", RequestElementName="SearchSelfInvoicesForPeriodWithDealerIds", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchSelfInvoicesForPeriodWithDealerIdsResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchSelfInvoicesForPeriodWithDealerIdsResult", DataType="base64Binary")]
        public byte[] SearchSelfInvoicesForPeriod(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate, int DealerCategoryID, string DealerIDs, bool CalledFromSelfBill, bool WithoutSourceTables) {
            // The first argument has to stay the MessageName. The bare method name would resolve
            // to the DataSet overload, whose metadata expects three parameters rather than these
            // seven.
            object[] results = this.Invoke("SearchSelfInvoicesForPeriod1", new object[] {
                        strDealerCode,
                        CutOffDate,
                        IgnoreDate,
                        DealerCategoryID,
                        DealerIDs,
                        CalledFromSelfBill,
                        WithoutSourceTables});
            // The return element is declared base64Binary, so the serializer returns the decoded
            // bytes exactly as sent. Any further unpacking is left to the caller.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// The async pair keeps the "1" suffix so that it matches the MessageName passed to
        /// InvokeAsync. It also stays distinct from the DataSet version's async methods.
        /// </summary>
        public void SearchSelfInvoicesForPeriod1Async(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate, int DealerCategoryID, string DealerIDs, bool CalledFromSelfBill, bool WithoutSourceTables) {
            this.SearchSelfInvoicesForPeriod1Async(strDealerCode, CutOffDate, IgnoreDate, DealerCategoryID, DealerIDs, CalledFromSelfBill, WithoutSourceTables, null);
        }
        
        public void SearchSelfInvoicesForPeriod1Async(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate, int DealerCategoryID, string DealerIDs, bool CalledFromSelfBill, bool WithoutSourceTables, object userState) {
            // This callback field belongs to the dealer-id overload. It is never shared with the
            // three-argument period search, so the two completions cannot cross.
            if ((this.SearchSelfInvoicesForPeriod1OperationCompleted == null)) {
                this.SearchSelfInvoicesForPeriod1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchSelfInvoicesForPeriod1OperationCompleted);
            }
            this.InvokeAsync("SearchSelfInvoicesForPeriod1", new object[] {
                        strDealerCode,
                        CutOffDate,
                        IgnoreDate,
                        DealerCategoryID,
                        DealerIDs,
                        CalledFromSelfBill,
                        WithoutSourceTables}, this.SearchSelfInvoicesForPeriod1OperationCompleted, userState);
        }
        
        private void OnSearchSelfInvoicesForPeriod1OperationCompleted(object arg) {
            if ((this.SearchSelfInvoicesForPeriod1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchSelfInvoicesForPeriod1CompletedEvent(this, new SearchSelfInvoicesForPeriod1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This version takes only the dealer code and a single DealerID. The overload below adds
        /// DealerList and uses its own wire element names.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchSelfInvoicesForFreeTextOnly", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchSelfInvoicesForFreeTextOnly(string strDealerCode, int DealerID) {
            object[] results = this.Invoke("SearchSelfInvoicesForFreeTextOnly", new object[] {
                        strDealerCode,
                        DealerID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchSelfInvoicesForFreeTextOnlyAsync(string strDealerCode, int DealerID) {
            this.SearchSelfInvoicesForFreeTextOnlyAsync(strDealerCode, DealerID, null);
        }
        
        public void SearchSelfInvoicesForFreeTextOnlyAsync(string strDealerCode, int DealerID, object userState) {
            if ((this.SearchSelfInvoicesForFreeTextOnlyOperationCompleted == null)) {
                this.SearchSelfInvoicesForFreeTextOnlyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchSelfInvoicesForFreeTextOnlyOperationCompleted);
            }
            this.InvokeAsync("SearchSelfInvoicesForFreeTextOnly", new object[] {
                        strDealerCode,
                        DealerID}, this.SearchSelfInvoicesForFreeTextOnlyOperationCompleted, userState);
        }
        
        private void OnSearchSelfInvoicesForFreeTextOnlyOperationCompleted(object arg) {
            if ((this.SearchSelfInvoicesForFreeTextOnlyCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchSelfInvoicesForFreeTextOnlyCompletedEvent(this, new SearchSelfInvoicesForFreeTextOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This overload follows the same pattern as the period search. MessageName keeps it apart
        /// from the two-argument version, and the result element is named explicitly because the
        /// response wraps it as SearchSelfInvoicesForFreeTextOnlyWithDealerIdsResult.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="SearchSelfInvoicesForFreeTextOnly1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchSelfInvoicesForFreeTextOnlyWithDeal" +
            "erIds", RequestElementName="SearchSelfInvoicesForFreeTextOnlyWithDealerIds", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchSelfInvoicesForFreeTextOnlyWithDealerIdsResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchSelfInvoicesForFreeTextOnlyWithDealerIdsResult")]
        public System.Data.DataSet SearchSelfInvoicesForFreeTextOnly(string strDealerCode, int DealerID, string DealerList) {
            // The "1" suffix here selects this overload's three-parameter mapping. Dropping it
            // would bind the call to the two-argument method.
            object[] results = this.Invoke("SearchSelfInvoicesForFreeTextOnly1", new object[] {
                        strDealerCode,
                        DealerID,
                        DealerList});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchSelfInvoicesForFreeTextOnly1Async(string strDealerCode, int DealerID, string DealerList) {
            this.SearchSelfInvoicesForFreeTextOnly1Async(strDealerCode, DealerID, DealerList, null);
        }
        
        public void SearchSelfInvoicesForFreeTextOnly1Async(string strDealerCode, int DealerID, string DealerList, object userState) {
            if ((this.SearchSelfInvoicesForFreeTextOnly1OperationCompleted == null)) {
                this.SearchSelfInvoicesForFreeTextOnly1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchSelfInvoicesForFreeTextOnly1OperationCompleted);
            }
            this.InvokeAsync("SearchSelfInvoicesForFreeTextOnly1", new object[] {
                        strDealerCode,
                        DealerID,
                        DealerList}, this.SearchSelfInvoicesForFreeTextOnly1OperationCompleted, userState);
        }
        
        private void OnSearchSelfInvoicesForFreeTextOnly1OperationCompleted(object arg) {
            if ((this.SearchSelfInvoicesForFreeTextOnly1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchSelfInvoicesForFreeTextOnly1CompletedEvent(this, new SearchSelfInvoicesForFreeTextOnly1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SaleOrderID comes before the dealer code here, unlike the other operations, which take
        /// the dealer code first. The array below keeps that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDataList(int SaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderDataList", new object[] {
                        SaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderDataListAsync(int SaleOrderID, string strDealerCode) {
            this.SaleOrderDataListAsync(SaleOrderID, strDealerCode, null);
        }
        
        public void SaleOrderDataListAsync(int SaleOrderID, string strDealerCode, object userState) {
            if ((this.SaleOrderDataListOperationCompleted == null)) {
                this.SaleOrderDataListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDataListOperationCompleted);
            }
            this.InvokeAsync("SaleOrderDataList", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.SaleOrderDataListOperationCompleted, userState);
        }
        
        private void OnSaleOrderDataListOperationCompleted(object arg) {
            if ((this.SaleOrderDataListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDataListCompletedEvent(this, new SaleOrderDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The four Initialisation operations take the same four ids in the same order. They differ
        /// only in the operation name and in whether a DataSet or raw bytes come back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitialisationRetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InitialisationRetailList(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            object[] results = this.Invoke("InitialisationRetailList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void InitialisationRetailListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            this.InitialisationRetailListAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, null);
        }
        
        public void InitialisationRetailListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, object userState) {
            if ((this.InitialisationRetailListOperationCompleted == null)) {
                this.InitialisationRetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitialisationRetailListOperationCompleted);
            }
            this.InvokeAsync("InitialisationRetailList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode}, this.InitialisationRetailListOperationCompleted, userState);
        }
        
        private void OnInitialisationRetailListOperationCompleted(object arg) {
            if ((this.InitialisationRetailListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InitialisationRetailListCompletedEvent(this, new InitialisationRetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitialisationRetailPrimaryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InitialisationRetailPrimaryList(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            object[] results = this.Invoke("InitialisationRetailPrimaryList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void InitialisationRetailPrimaryListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            this.InitialisationRetailPrimaryListAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, null);
        }
        
        public void InitialisationRetailPrimaryListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, object userState) {
            if ((this.InitialisationRetailPrimaryListOperationCompleted == null)) {
                this.InitialisationRetailPrimaryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitialisationRetailPrimaryListOperationCompleted);
            }
            this.InvokeAsync("InitialisationRetailPrimaryList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode}, this.InitialisationRetailPrimaryListOperationCompleted, userState);
        }
        
        private void OnInitialisationRetailPrimaryListOperationCompleted(object arg) {
            if ((this.InitialisationRetailPrimaryListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InitialisationRetailPrimaryListCompletedEvent(this, new InitialisationRetailPrimaryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the DataSet version, the result arrives as base64 text and is handed back as the
        /// decoded byte array.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitialisationRetailPrimaryByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InitialisationRetailPrimaryByteList(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            object[] results = this.Invoke("InitialisationRetailPrimaryByteList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode});
            // A null array comes back here if the response carries no content for the result
            // element.
            return ((byte[])(results[0]));
        }
        
        public void InitialisationRetailPrimaryByteListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            this.InitialisationRetailPrimaryByteListAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, null);
        }
        
        public void InitialisationRetailPrimaryByteListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, object userState) {
            if ((this.InitialisationRetailPrimaryByteListOperationCompleted == null)) {
                this.InitialisationRetailPrimaryByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitialisationRetailPrimaryByteListOperationCompleted);
            }
            this.InvokeAsync("InitialisationRetailPrimaryByteList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode}, this.InitialisationRetailPrimaryByteListOperationCompleted, userState);
        }
        
        private void OnInitialisationRetailPrimaryByteListOperationCompleted(object arg) {
            if ((this.InitialisationRetailPrimaryByteListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InitialisationRetailPrimaryByteListCompletedEvent(this, new InitialisationRetailPrimaryByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitialisationRetailSecondaryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InitialisationRetailSecondaryList(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            object[] results = this.Invoke("InitialisationRetailSecondaryList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void InitialisationRetailSecondaryListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            this.InitialisationRetailSecondaryListAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, null);
        }
        
        public void InitialisationRetailSecondaryListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, object userState) {
            if ((this.InitialisationRetailSecondaryListOperationCompleted == null)) {
                this.InitialisationRetailSecondaryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitialisationRetailSecondaryListOperationCompleted);
            }
            this.InvokeAsync("InitialisationRetailSecondaryList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode}, this.InitialisationRetailSecondaryListOperationCompleted, userState);
        }
        
        private void OnInitialisationRetailSecondaryListOperationCompleted(object arg) {
            if ((this.InitialisationRetailSecondaryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InitialisationRetailSecondaryListCompleted(this, new InitialisationRetailSecondaryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is the byte-array twin of InitialisationRetailSecondaryList. It takes the same four
        /// parameters in the same order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitialisationRetailSecondaryByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InitialisationRetailSecondaryByteList(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            object[] results = this.Invoke("InitialisationRetailSecondaryByteList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void InitialisationRetailSecondaryByteListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            this.InitialisationRetailSecondaryByteListAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, null);
        }
        
        public void InitialisationRetailSecondaryByteListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, object userState) {
            if ((this.InitialisationRetailSecondaryByteListOperationCompleted == null)) {
                this.InitialisationRetailSecondaryByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitialisationRetailSecondaryByteListOperationCompleted);
            }
            this.InvokeAsync("InitialisationRetailSecondaryByteList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode}, this.InitialisationRetailSecondaryByteListOperationCompleted, userState);
        }
        
        private void OnInitialisationRetailSecondaryByteListOperationCompleted(object arg) {
            if ((this.InitialisationRetailSecondaryByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InitialisationRetailSecondaryByteListCompleted(this, new InitialisationRetailSecondaryByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Both ref values are sent to the service and then read back. results[0] is the returned
        /// array, and results[1] and results[2] follow the ref parameters in declaration order, so
        /// reordering either list misaligns the casts.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DBReadNewUpdates", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] DBReadNewUpdates(int intCurrentVersion, ref int intLatestVersion, ref string strLatestVersionDescription) {
            object[] results = this.Invoke("DBReadNewUpdates", new object[] {
                        intCurrentVersion,
                        intLatestVersion,
                        strLatestVersionDescription});
            // These assignments run only after Invoke returns. If the call throws, the caller's
            // variables keep the values they had before.
            intLatestVersion = ((int)(results[1]));
            strLatestVersionDescription = ((string)(results[2]));
            return ((string[])(results[0]));
        }
        
        /// <summary>
        /// The async form takes the ref values by value, so the caller's variables are never
        /// updated. The service's version number and description come back only through the
        /// completion arguments' results.
        /// </summary>
        public void DBReadNewUpdatesAsync(int intCurrentVersion, int intLatestVersion, string strLatestVersionDescription) {
            this.DBReadNewUpdatesAsync(intCurrentVersion, intLatestVersion, strLatestVersionDescription, null);
        }
        
        /// <summary>
        /// intLatestVersion and strLatestVersionDescription are sent with the request. The values
        /// the service returns are reachable only through the completion arguments.
        /// </summary>
        public void DBReadNewUpdatesAsync(int intCurrentVersion, int intLatestVersion, string strLatestVersionDescription, object userState) {
            if ((this.DBReadNewUpdatesOperationCompleted == null)) {
                this.DBReadNewUpdatesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDBReadNewUpdatesOperationCompleted);
            }
            this.InvokeAsync("DBReadNewUpdates", new object[] {
                        intCurrentVersion,
                        intLatestVersion,
                        strLatestVersionDescription}, this.DBReadNewUpdatesOperationCompleted, userState);
        }
        
        private void OnDBReadNewUpdatesOperationCompleted(object arg) {
            if ((this.DBReadNewUpdatesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DBReadNewUpdatesCompleted(this, new DBReadNewUpdatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// bIsMandatory goes out with the request as well as coming back. The return value says
        /// whether an update exists, and the flag is returned alongside it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DBUpdateAvailable", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DBUpdateAvailable(ref bool bIsMandatory, string strDealerCode) {
            object[] results = this.Invoke("DBUpdateAvailable", new object[] {
                        bIsMandatory,
                        strDealerCode});
            // The flag is overwritten only once the call has succeeded. On an exception it still
            // holds whatever the caller passed in.
            bIsMandatory = ((bool)(results[1]));
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// bIsMandatory is sent as an input here too. The service's value for it is not copied back
        /// to the caller.
        /// </summary>
        public void DBUpdateAvailableAsync(bool bIsMandatory, string strDealerCode) {
            this.DBUpdateAvailableAsync(bIsMandatory, strDealerCode, null);
        }
        
        public void DBUpdateAvailableAsync(bool bIsMandatory, string strDealerCode, object userState) {
            if ((this.DBUpdateAvailableOperationCompleted == null)) {
                this.DBUpdateAvailableOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDBUpdateAvailableOperationCompleted);
            }
            this.InvokeAsync("DBUpdateAvailable", new object[] {
                        bIsMandatory,
                        strDealerCode}, this.DBUpdateAvailableOperationCompleted, userState);
        }
        
        private void OnDBUpdateAvailableOperationCompleted(object arg) {
            if ((this.DBUpdateAvailableCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DBUpdateAvailableCompleted(this, new DBUpdateAvailableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// dsDealerDetails is serialized and sent. It is then replaced by whatever DataSet the
        /// response holds, not merged into the caller's instance.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DBUpdateAvailableWithDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DBUpdateAvailableWithDetails(ref bool bIsMandatory, ref System.Data.DataSet dsDealerDetails, string strDealerCode) {
            object[] results = this.Invoke("DBUpdateAvailableWithDetails", new object[] {
                        bIsMandatory,
                        dsDealerDetails,
                        strDealerCode});
            bIsMandatory = ((bool)(results[1]));
            // After this line the caller's reference points at the DataSet from the response. Any
            // reference kept to the DataSet passed in still sees the old data.
            dsDealerDetails = ((System.Data.DataSet)(results[2]));
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// The DataSet passed in is sent with the request. The replacement DataSet from the service
        /// is available only through the completion arguments, and the caller's reference is left
        /// unchanged.
        /// </summary>
        public void DBUpdateAvailableWithDetailsAsync(bool bIsMandatory, System.Data.DataSet dsDealerDetails, string strDealerCode) {
            this.DBUpdateAvailableWithDetailsAsync(bIsMandatory, dsDealerDetails, strDealerCode, null);
        }
        
        public void DBUpdateAvailableWithDetailsAsync(bool bIsMandatory, System.Data.DataSet dsDealerDetails, string strDealerCode, object userState) {
            if ((this.DBUpdateAvailableWithDetailsOperationCompleted == null)) {
                this.DBUpdateAvailableWithDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDBUpdateAvailableWithDetailsOperationCompleted);
            }
            this.InvokeAsync("DBUpdateAvailableWithDetails", new object[] {
                        bIsMandatory,
                        dsDealerDetails,
                        strDealerCode}, this.DBUpdateAvailableWithDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// The completion arguments carry all three result values, the returned bool plus the two
        /// former ref values, in the same order as in the synchronous method.
        /// </summary>
        private void OnDBUpdateAvailableWithDetailsOperationCompleted(object arg) {
            if ((this.DBUpdateAvailableWithDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DBUpdateAvailableWithDetailsCompleted(this, new DBUpdateAvailableWithDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
