/*
 * Exposes stock-take and stock-transfer operations of a remote SOAP web service as methods on a
 * client proxy, with up to three forms per operation. A blocking form passes its arguments, in
 * declared order, to SoapHttpClientProtocol.Invoke and casts the first returned value to the
 * declared type. An Async form hands the same arguments to InvokeAsync and returns at once, and a
 * private handler receives the finished call and raises the matching Completed event. Each
 * operation's callback delegate field is created on first use and then reused by later calls on
 * the same proxy. Subscribe to a Completed event before starting the call, because a result that
 * arrives with no subscriber is discarded.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Data;
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Convenience overload that supplies null as the user state, so the completion event
        /// reports a null UserState and callers cannot tell concurrent calls of this operation
        /// apart by state.
        /// </summary>
        public void GenerateDiscrepanciesAsync(string sNontackableDetailIDs, string sTrackableItemIDs, int iStockTakeID, int iLogedInEployeeID, string strDealerCode) {
            this.GenerateDiscrepanciesAsync(sNontackableDetailIDs, sTrackableItemIDs, iStockTakeID, iLogedInEployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the call without blocking. InvokeAsync serializes the five arguments, sends the
        /// request in the background, and later runs the stored callback in the synchronization
        /// context that was current when this method was called, for example the UI thread of a
        /// desktop form.
        /// </summary>
        public void GenerateDiscrepanciesAsync(string sNontackableDetailIDs, string sTrackableItemIDs, int iStockTakeID, int iLogedInEployeeID, string strDealerCode, object userState) {
            // The callback delegate is built only once per proxy instance. Every later
            // GenerateDiscrepancies call reuses it, so all calls of this operation on one proxy go
            // through the same completion handler.
            if ((this.GenerateDiscrepanciesOperationCompleted == null)) {
                this.GenerateDiscrepanciesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGenerateDiscrepanciesOperationCompleted);
            }
            // The string must equal the name of a proxy method that carries
            // SoapDocumentMethodAttribute, because InvokeAsync looks up the SOAP action,
            // namespaces and parameter names by this name. The array order must match that
            // method's parameter order.
            this.InvokeAsync("GenerateDiscrepancies", new object[] {
                        sNontackableDetailIDs,
                        sTrackableItemIDs,
                        iStockTakeID,
                        iLogedInEployeeID,
                        strDealerCode}, this.GenerateDiscrepanciesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs after the background call ends, with arg being the InvokeCompletedEventArgs built
        /// by the protocol base class. It converts arg into the operation-specific event arguments
        /// and raises the event.
        /// </summary>
        private void OnGenerateDiscrepanciesOperationCompleted(object arg) {
            // With no subscriber the outcome is discarded, including any exception stored in
            // Error, so a failed call that nobody listens to goes unnoticed.
            if ((this.GenerateDiscrepanciesCompleted != null)) {
                // The cast relies on InvokeAsync always passing an InvokeCompletedEventArgs to the
                // SendOrPostCallback that was registered for it.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed through unchanged. When Error
                // is set, the results array carries no usable return value, so subscribers check
                // Error and Cancelled before reading any result.
                this.GenerateDiscrepanciesCompleted(this, new GenerateDiscrepanciesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// With literal use and wrapped parameter style, the request body is one element named
        /// after the operation in RequestNamespace, holding one child element per parameter named
        /// after that parameter. Renaming a parameter therefore changes the XML on the wire and can
        /// break the call. The first attribute argument is sent as the SOAPAction header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetScanedItemForBlindStockTake", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetScanedItemForBlindStockTake(string sProductCodeBarCodeTrackableNo, string sSelectedDepartments, int iItemStatus, int iSiteID, int iLocationID, int iContainerID, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives or the request fails. A
            // SOAP fault from the server is thrown here as a SoapException, and transport failures
            // surface as web exceptions, so nothing is returned in those cases.
            object[] results = this.Invoke("GetScanedItemForBlindStockTake", new object[] {
                        sProductCodeBarCodeTrackableNo,
                        sSelectedDepartments,
                        iItemStatus,
                        iSiteID,
                        iLocationID,
                        iContainerID,
                        strDealerCode});
            // Element zero of the results array is the deserialized return value. The cast yields
            // null if the service returned no DataSet, so callers should test the result before
            // using its tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null user state. The scanned-item lookup arguments go through in the same order
        /// as in the blocking form.
        /// </summary>
        public void GetScanedItemForBlindStockTakeAsync(string sProductCodeBarCodeTrackableNo, string sSelectedDepartments, int iItemStatus, int iSiteID, int iLocationID, int iContainerID, string strDealerCode) {
            this.GetScanedItemForBlindStockTakeAsync(sProductCodeBarCodeTrackableNo, sSelectedDepartments, iItemStatus, iSiteID, iLocationID, iContainerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the request from the same seven arguments as GetScanedItemForBlindStockTake.
        /// Whatever object is given as userState comes back untouched in the completion event's
        /// UserState, which lets a caller match replies to the scans that caused them.
        /// </summary>
        public void GetScanedItemForBlindStockTakeAsync(string sProductCodeBarCodeTrackableNo, string sSelectedDepartments, int iItemStatus, int iSiteID, int iLocationID, int iContainerID, string strDealerCode, object userState) {
            // Lazy creation keeps a single delegate per proxy for this operation instead of
            // allocating a new one on each scan.
            if ((this.GetScanedItemForBlindStockTakeOperationCompleted == null)) {
                this.GetScanedItemForBlindStockTakeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetScanedItemForBlindStockTakeOperationCompleted);
            }
            // The operation name here must stay identical to the attribute-bearing blocking method
            // above, since that method supplies the SOAP metadata for the asynchronous request as
            // well.
            this.InvokeAsync("GetScanedItemForBlindStockTake", new object[] {
                        sProductCodeBarCodeTrackableNo,
                        sSelectedDepartments,
                        iItemStatus,
                        iSiteID,
                        iLocationID,
                        iContainerID,
                        strDealerCode}, this.GetScanedItemForBlindStockTakeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the base-class completion notification to the
        /// GetScanedItemForBlindStockTakeCompleted event, raised in the caller's original
        /// synchronization context.
        /// </summary>
        private void OnGetScanedItemForBlindStockTakeOperationCompleted(object arg) {
            // Reads the event field once for the null check and again for the call. If handlers
            // are added or removed from another thread, they must finish before the call completes
            // for the check to hold.
            if ((this.GetScanedItemForBlindStockTakeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetScanedItemForBlindStockTakeCompleted(this, new GetScanedItemForBlindStockTakeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal binding: the two parameters travel as child elements named
        /// iStockTakeStatusID and strDealerCode inside the StockTakeStatusList request element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeStatusList(int iStockTakeStatusID, string strDealerCode) {
            // Blocking round trip with a status identifier and the dealer code. The integer is
            // sent as given, including zero or negative values, and any meaning of such values
            // rests with the service.
            object[] results = this.Invoke("StockTakeStatusList", new object[] {
                        iStockTakeStatusID,
                        strDealerCode});
            // Returns whatever DataSet the service sent back, or null when the response held none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null user state. Use the three-argument overload when several status lookups may be
        /// pending at once and replies must be told apart.
        /// </summary>
        public void StockTakeStatusListAsync(int iStockTakeStatusID, string strDealerCode) {
            this.StockTakeStatusListAsync(iStockTakeStatusID, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues the request and returns immediately. The result reaches
        /// StockTakeStatusListCompleted subscribers through
        /// OnStockTakeStatusListOperationCompleted.
        /// </summary>
        public void StockTakeStatusListAsync(int iStockTakeStatusID, string strDealerCode, object userState) {
            if ((this.StockTakeStatusListOperationCompleted == null)) {
                this.StockTakeStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeStatusListOperationCompleted);
            }
            // The argument order matches StockTakeStatusList, which InvokeAsync reads by name for
            // its serialization metadata.
            this.InvokeAsync("StockTakeStatusList", new object[] {
                        iStockTakeStatusID,
                        strDealerCode}, this.StockTakeStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the finished status-list call in StockTakeStatusListCompletedEventArgs before
        /// raising the event.
        /// </summary>
        private void OnStockTakeStatusListOperationCompleted(object arg) {
            if ((this.StockTakeStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTakeStatusListCompleted(this, new StockTakeStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The request element carries iStockTakeID, iDiscepancyTypeID and strDealerCode under the
        /// service namespace. These element names follow the parameter names exactly as spelled.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BlindStockTakeExportList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BlindStockTakeExportList(int iStockTakeID, int iDiscepancyTypeID, string strDealerCode) {
            // Both identifiers and the dealer code are sent verbatim. The proxy does no range
            // checks, so invalid identifiers only show up as a fault or an empty result from the
            // server.
            object[] results = this.Invoke("BlindStockTakeExportList", new object[] {
                        iStockTakeID,
                        iDiscepancyTypeID,
                        strDealerCode});
            // The export list arrives as a deserialized DataSet, with tables and schema rebuilt
            // from the XML in the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void BlindStockTakeExportListAsync(int iStockTakeID, int iDiscepancyTypeID, string strDealerCode) {
            this.BlindStockTakeExportListAsync(iStockTakeID, iDiscepancyTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous counterpart of BlindStockTakeExportList. It reuses the per-proxy callback
        /// and forwards userState so each completion can be matched to its request.
        /// </summary>
        public void BlindStockTakeExportListAsync(int iStockTakeID, int iDiscepancyTypeID, string strDealerCode, object userState) {
            if ((this.BlindStockTakeExportListOperationCompleted == null)) {
                this.BlindStockTakeExportListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBlindStockTakeExportListOperationCompleted);
            }
            this.InvokeAsync("BlindStockTakeExportList", new object[] {
                        iStockTakeID,
                        iDiscepancyTypeID,
                        strDealerCode}, this.BlindStockTakeExportListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises BlindStockTakeExportListCompleted only when a handler is attached, passing along
        /// any error or cancellation from the underlying call.
        /// </summary>
        private void OnBlindStockTakeExportListOperationCompleted(object arg) {
            if ((this.BlindStockTakeExportListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BlindStockTakeExportListCompleted(this, new BlindStockTakeExportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the other stock-take calls, this operation is declared to return a scalar int, so
        /// the response element holds a single integer result.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingStockTakeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int PendingStockTakeList(int iSiteID, string strDealerCode) {
            // Blocking call that sends the site identifier and dealer code in this order.
            object[] results = this.Invoke("PendingStockTakeList", new object[] {
                        iSiteID,
                        strDealerCode});
            // Unboxes the first result to int. This works only when the deserialized value is a
            // boxed Int32, as the method's declared return type asks the serializer to produce.
            return ((int)(results[0]));
        }
        
        public void PendingStockTakeListAsync(int iSiteID, string strDealerCode) {
            this.PendingStockTakeListAsync(iSiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// The same site and dealer arguments as PendingStockTakeList are posted in the background,
        /// and the count is delivered through PendingStockTakeListCompleted.
        /// </summary>
        public void PendingStockTakeListAsync(int iSiteID, string strDealerCode, object userState) {
            if ((this.PendingStockTakeListOperationCompleted == null)) {
                this.PendingStockTakeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingStockTakeListOperationCompleted);
            }
            this.InvokeAsync("PendingStockTakeList", new object[] {
                        iSiteID,
                        strDealerCode}, this.PendingStockTakeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the raw completion data into PendingStockTakeListCompletedEventArgs. Subscribers
        /// still check Error before trusting the integer result.
        /// </summary>
        private void OnPendingStockTakeListOperationCompleted(object arg) {
            if ((this.PendingStockTakeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingStockTakeListCompleted(this, new PendingStockTakeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The DataSet parameter is serialized as XML with its schema and, in the usual DataSet
        /// format, its row states. Added, modified and deleted rows can therefore reach the server
        /// as distinct changes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeFileImportDetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeFileImportDetailSave(System.Data.DataSet dsChanges, int iEmployeeID, string strDealerCode) {
            // Sends the change set together with the employee identifier and dealer code. The
            // DataSet is serialized at the time of the call, so later edits to dsChanges do not
            // alter this request.
            object[] results = this.Invoke("StockTakeFileImportDetailSave", new object[] {
                        dsChanges,
                        iEmployeeID,
                        strDealerCode});
            // The server's reply is a new DataSet instance built from the response XML, not the
            // dsChanges object that was passed in.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StockTakeFileImportDetailSaveAsync(System.Data.DataSet dsChanges, int iEmployeeID, string strDealerCode) {
            this.StockTakeFileImportDetailSaveAsync(dsChanges, iEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous save of imported detail rows. dsChanges is serialized by the background
        /// request, so it is safest to leave it unchanged until
        /// StockTakeFileImportDetailSaveCompleted fires.
        /// </summary>
        public void StockTakeFileImportDetailSaveAsync(System.Data.DataSet dsChanges, int iEmployeeID, string strDealerCode, object userState) {
            if ((this.StockTakeFileImportDetailSaveOperationCompleted == null)) {
                this.StockTakeFileImportDetailSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeFileImportDetailSaveOperationCompleted);
            }
            this.InvokeAsync("StockTakeFileImportDetailSave", new object[] {
                        dsChanges,
                        iEmployeeID,
                        strDealerCode}, this.StockTakeFileImportDetailSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the save outcome. A failed save appears only as a non-null Error on the event
        /// arguments, because no exception is thrown to the code that started the call.
        /// </summary>
        private void OnStockTakeFileImportDetailSaveOperationCompleted(object arg) {
            if ((this.StockTakeFileImportDetailSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTakeFileImportDetailSaveCompleted(this, new StockTakeFileImportDetailSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameters here use PascalCase names, and those names become the XML element names in
        /// the wrapped request, so they must match what the service expects.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockDetailForProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockDetailForProduct(int SiteID, int LocationID, int ProductID, int ItemStatus, int ContainerID, string strDealerCode) {
            // The six values go into the request in the order site, location, product, item
            // status, container, dealer code, matching the method signature.
            object[] results = this.Invoke("StockDetailForProduct", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatus,
                        ContainerID,
                        strDealerCode});
            // Returns the product's stock detail DataSet, or null if the response contained no
            // dataset.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StockDetailForProductAsync(int SiteID, int LocationID, int ProductID, int ItemStatus, int ContainerID, string strDealerCode) {
            this.StockDetailForProductAsync(SiteID, LocationID, ProductID, ItemStatus, ContainerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Posts the same six arguments in the background. The caller's userState flows through to
        /// StockDetailForProductCompleted unchanged.
        /// </summary>
        public void StockDetailForProductAsync(int SiteID, int LocationID, int ProductID, int ItemStatus, int ContainerID, string strDealerCode, object userState) {
            if ((this.StockDetailForProductOperationCompleted == null)) {
                this.StockDetailForProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockDetailForProductOperationCompleted);
            }
            this.InvokeAsync("StockDetailForProduct", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatus,
                        ContainerID,
                        strDealerCode}, this.StockDetailForProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the result of the stock-detail call to subscribers of
        /// StockDetailForProductCompleted, in the context captured when the call began.
        /// </summary>
        private void OnStockDetailForProductOperationCompleted(object arg) {
            if ((this.StockDetailForProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockDetailForProductCompleted(this, new StockDetailForProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The two bool parameters serialize as XML boolean elements. IncludeProducts is an int and
        /// is sent as a number, so a value that looks like a flag is still not a boolean on the
        /// wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListStockTakingReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListStockTakingReport(int SiteID, int LocationID, int DepartmentID, int ProductCategoryID, bool WithReturnPool, int IncludeProducts, bool ExcludeZero, string strDealerCode) {
            // Eight values are marshalled in the signature's order. Swapping any two would change
            // which request element carries which value.
            object[] results = this.Invoke("ListStockTakingReport", new object[] {
                        SiteID,
                        LocationID,
                        DepartmentID,
                        ProductCategoryID,
                        WithReturnPool,
                        IncludeProducts,
                        ExcludeZero,
                        strDealerCode});
            // The report comes back as a DataSet. Only the first entry of the results array is
            // read, because this operation defines no out parameters.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListStockTakingReportAsync(int SiteID, int LocationID, int DepartmentID, int ProductCategoryID, bool WithReturnPool, int IncludeProducts, bool ExcludeZero, string strDealerCode) {
            this.ListStockTakingReportAsync(SiteID, LocationID, DepartmentID, ProductCategoryID, WithReturnPool, IncludeProducts, ExcludeZero, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the report request without blocking, which matters when the report takes long
        /// enough to stall a UI thread if run through the blocking form.
        /// </summary>
        public void ListStockTakingReportAsync(int SiteID, int LocationID, int DepartmentID, int ProductCategoryID, bool WithReturnPool, int IncludeProducts, bool ExcludeZero, string strDealerCode, object userState) {
            if ((this.ListStockTakingReportOperationCompleted == null)) {
                this.ListStockTakingReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListStockTakingReportOperationCompleted);
            }
            this.InvokeAsync("ListStockTakingReport", new object[] {
                        SiteID,
                        LocationID,
                        DepartmentID,
                        ProductCategoryID,
                        WithReturnPool,
                        IncludeProducts,
                        ExcludeZero,
                        strDealerCode}, this.ListStockTakingReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the report call. Cancelled and Error are passed on unchanged, so
        /// subscribers decide how to treat an interrupted report.
        /// </summary>
        private void OnListStockTakingReportOperationCompleted(object arg) {
            if ((this.ListStockTakingReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListStockTakingReportCompleted(this, new ListStockTakingReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Request element ListStockTakes wraps StockTakeID and strDealerCode as child elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListStockTakes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListStockTakes(int StockTakeID, string strDealerCode) {
            // Blocking fetch keyed by a single stock-take identifier plus the dealer code.
            object[] results = this.Invoke("ListStockTakes", new object[] {
                        StockTakeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListStockTakesAsync(int StockTakeID, string strDealerCode) {
            this.ListStockTakesAsync(StockTakeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Background variant of ListStockTakes. The first call on this proxy creates the shared
        /// callback, and later calls reuse it.
        /// </summary>
        public void ListStockTakesAsync(int StockTakeID, string strDealerCode, object userState) {
            if ((this.ListStockTakesOperationCompleted == null)) {
                this.ListStockTakesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListStockTakesOperationCompleted);
            }
            this.InvokeAsync("ListStockTakes", new object[] {
                        StockTakeID,
                        strDealerCode}, this.ListStockTakesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Packs the finished stock-take list call into ListStockTakesCompletedEventArgs and raises
        /// ListStockTakesCompleted.
        /// </summary>
        private void OnListStockTakesOperationCompleted(object arg) {
            if ((this.ListStockTakesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListStockTakesCompleted(this, new ListStockTakesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends SiteID, LocationID and strDealerCode as wrapped literal elements under the service
        /// namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LatestStockTakeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LatestStockTakeList(int SiteID, int LocationID, string strDealerCode) {
            // Blocks until the service answers with the latest stock-take data for the given site
            // and location.
            object[] results = this.Invoke("LatestStockTakeList", new object[] {
                        SiteID,
                        LocationID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void LatestStockTakeListAsync(int SiteID, int LocationID, string strDealerCode) {
            this.LatestStockTakeListAsync(SiteID, LocationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form. The result is reported through LatestStockTakeListCompleted rather
        /// than returned.
        /// </summary>
        public void LatestStockTakeListAsync(int SiteID, int LocationID, string strDealerCode, object userState) {
            if ((this.LatestStockTakeListOperationCompleted == null)) {
                this.LatestStockTakeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLatestStockTakeListOperationCompleted);
            }
            this.InvokeAsync("LatestStockTakeList", new object[] {
                        SiteID,
                        LocationID,
                        strDealerCode}, this.LatestStockTakeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LatestStockTakeListCompleted with the base-class results, error, cancellation
        /// flag and user state.
        /// </summary>
        private void OnLatestStockTakeListOperationCompleted(object arg) {
            if ((this.LatestStockTakeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LatestStockTakeListCompleted(this, new LatestStockTakeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Accepts a DataSet of changes, which is serialized with its schema so the server can
        /// rebuild the tables and row states.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveStockTake", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveStockTake(System.Data.DataSet DsChanges, string strDealerCode) {
            // The changes and the dealer code are the only inputs. Any row validation happens on
            // the server, and a rejected save comes back here as a thrown SoapException.
            object[] results = this.Invoke("SaveStockTake", new object[] {
                        DsChanges,
                        strDealerCode});
            // Returns the DataSet the server sends back after saving, which may hold values the
            // server assigned. Callers use this returned instance, not DsChanges, to see them.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaveStockTakeAsync(System.Data.DataSet DsChanges, string strDealerCode) {
            this.SaveStockTakeAsync(DsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous save. DsChanges is serialized during the background request, so it should
        /// not be edited until SaveStockTakeCompleted is raised.
        /// </summary>
        public void SaveStockTakeAsync(System.Data.DataSet DsChanges, string strDealerCode, object userState) {
            if ((this.SaveStockTakeOperationCompleted == null)) {
                this.SaveStockTakeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveStockTakeOperationCompleted);
            }
            this.InvokeAsync("SaveStockTake", new object[] {
                        DsChanges,
                        strDealerCode}, this.SaveStockTakeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reports the outcome of the asynchronous save, including any failure, only to subscribers
        /// of SaveStockTakeCompleted.
        /// </summary>
        private void OnSaveStockTakeOperationCompleted(object arg) {
            if ((this.SaveStockTakeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveStockTakeCompleted(this, new SaveStockTakeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lookup operation whose only input is the dealer code, sent as a single child element of
        /// the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferStatusTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTransferStatusTypeList(string strDealerCode) {
            // A one-element argument array still has to be passed, because Invoke always maps
            // array positions to the method's parameters.
            object[] results = this.Invoke("StockTransferStatusTypeList", new object[] {
                        strDealerCode});
            // Returns the transfer status type list as a DataSet, or null if the service returned
            // none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StockTransferStatusTypeListAsync(string strDealerCode) {
            this.StockTransferStatusTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Fetches the status type list in the background. Repeated calls share one callback
        /// delegate on this proxy.
        /// </summary>
        public void StockTransferStatusTypeListAsync(string strDealerCode, object userState) {
            if ((this.StockTransferStatusTypeListOperationCompleted == null)) {
                this.StockTransferStatusTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferStatusTypeListOperationCompleted);
            }
            this.InvokeAsync("StockTransferStatusTypeList", new object[] {
                        strDealerCode}, this.StockTransferStatusTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the finished lookup in StockTransferStatusTypeListCompletedEventArgs for
        /// StockTransferStatusTypeListCompleted subscribers.
        /// </summary>
        private void OnStockTransferStatusTypeListOperationCompleted(object arg) {
            if ((this.StockTransferStatusTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTransferStatusTypeListCompleted(this, new StockTransferStatusTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Another single-argument lookup. The dealer code is the only value that changes the
        /// request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TransactionTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TransactionTypeList(string strDealerCode) {
            // Blocking call. The thread waits for the full response, so UI code may prefer
            // TransactionTypeListAsync.
            object[] results = this.Invoke("TransactionTypeList", new object[] {
                        strDealerCode});
            // The transaction type list is cast to DataSet from the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TransactionTypeListAsync(string strDealerCode) {
            this.TransactionTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Posts the lookup and returns. The outcome arrives through
        /// OnTransactionTypeListOperationCompleted.
        /// </summary>
        public void TransactionTypeListAsync(string strDealerCode, object userState) {
            if ((this.TransactionTypeListOperationCompleted == null)) {
                this.TransactionTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTransactionTypeListOperationCompleted);
            }
            this.InvokeAsync("TransactionTypeList", new object[] {
                        strDealerCode}, this.TransactionTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TransactionTypeListCompleted if anyone is subscribed, and otherwise drops the
        /// result.
        /// </summary>
        private void OnTransactionTypeListOperationCompleted(object arg) {
            if ((this.TransactionTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TransactionTypeListCompleted(this, new TransactionTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Mixes integer filters and string filters. Each string is sent as its own element, and a
        /// null string is written following the serializer's rules for null reference values rather
        /// than as an empty element chosen by this code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InternalTransferProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InternalTransferProductList(int intSiteID, int intLocationID, int intFilterStatus, string strProduct, string strTrackableNumber, int intGRNID, string strBatchNo, string strDealerCode) {
            // The eight filter values are placed in signature order. Site and location come first
            // and the dealer code last, as in the other operations here.
            object[] results = this.Invoke("InternalTransferProductList", new object[] {
                        intSiteID,
                        intLocationID,
                        intFilterStatus,
                        strProduct,
                        strTrackableNumber,
                        intGRNID,
                        strBatchNo,
                        strDealerCode});
            // Returns the matching product rows as a DataSet built from the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void InternalTransferProductListAsync(int intSiteID, int intLocationID, int intFilterStatus, string strProduct, string strTrackableNumber, int intGRNID, string strBatchNo, string strDealerCode) {
            this.InternalTransferProductListAsync(intSiteID, intLocationID, intFilterStatus, strProduct, strTrackableNumber, intGRNID, strBatchNo, strDealerCode, null);
        }
        
        /// <summary>
        /// Background product search with the same eight filters. The caller's userState is handed
        /// back in InternalTransferProductListCompleted.
        /// </summary>
        public void InternalTransferProductListAsync(int intSiteID, int intLocationID, int intFilterStatus, string strProduct, string strTrackableNumber, int intGRNID, string strBatchNo, string strDealerCode, object userState) {
            if ((this.InternalTransferProductListOperationCompleted == null)) {
                this.InternalTransferProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInternalTransferProductListOperationCompleted);
            }
            this.InvokeAsync("InternalTransferProductList", new object[] {
                        intSiteID,
                        intLocationID,
                        intFilterStatus,
                        strProduct,
                        strTrackableNumber,
                        intGRNID,
                        strBatchNo,
                        strDealerCode}, this.InternalTransferProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the product search outcome to InternalTransferProductListCompleted subscribers in
        /// the captured synchronization context.
        /// </summary>
        private void OnInternalTransferProductListOperationCompleted(object arg) {
            if ((this.InternalTransferProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InternalTransferProductListCompleted(this, new InternalTransferProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// FromDate and ToDate are serialized as XML dateTime values. The DateTime Kind of each
        /// value decides whether a time-zone offset is written, which can shift the range the
        /// server sees.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTransferSearch(int StockTransferID, string Reference, int SendingSiteID, int ReceivingSiteID, int TransferStatusID, int ReceivingStatusID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            // Nine arguments are sent in order, with the two dates second and third from last. The
            // proxy applies no check that FromDate precedes ToDate.
            object[] results = this.Invoke("StockTransferSearch", new object[] {
                        StockTransferID,
                        Reference,
                        SendingSiteID,
                        ReceivingSiteID,
                        TransferStatusID,
                        ReceivingStatusID,
                        FromDate,
                        ToDate,
                        strDealerCode});
            // Returns the transfer search result DataSet, or null when the response carried no
            // dataset.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Entry point for a non-blocking transfer search with no user state.
        /// </summary>
        public void StockTransferSearchAsync(int StockTransferID, string Reference, int SendingSiteID, int ReceivingSiteID, int TransferStatusID, int ReceivingStatusID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            // Forwards every filter unchanged and appends null as the user state, so the
            // completion event cannot be matched to this call by state.
            this.StockTransferSearchAsync(StockTransferID, Reference, SendingSiteID, ReceivingSiteID, TransferStatusID, ReceivingStatusID, FromDate, ToDate, strDealerCode, null);
        }
    }
}
