/*
 * Wraps a set of remote SOAP operations for connection records and connection reports as
 * client-side calls. Each operation has a blocking method, which calls Invoke and casts the first
 * returned value, and two Async overloads. The Async overloads start InvokeAsync with a
 * SendOrPostCallback that is created on first use and then cached in a field. When an async call
 * finishes, its On...OperationCompleted method unpacks the InvokeCompletedEventArgs and raises the
 * matching completed event with the results, error, cancel flag and user state. The name string
 * given to Invoke or InvokeAsync must equal the name of the attributed method, because the base
 * class looks up the SOAP method description by that name.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Runs when an async ConnectionComponentCommissionListForComponent call ends. arg is the
        /// completion state that InvokeAsync hands to the callback. If no handler is attached to
        /// the completed event, the result and any error are discarded without notice.
        /// </summary>
        private void OnConnectionComponentCommissionListForComponentOperationCompleted(object arg) {
            if ((this.connectionComponentCommissionListForComponentCompleted != null)) {
                // InvokeAsync passes an InvokeCompletedEventArgs as the callback state, so this
                // cast holds for every completion that arrives through this callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results carries the server's return values, with index 0 being the return value.
                // When the call failed, Error is set instead, so subscribers need to check Error
                // and Cancelled before they read the result.
                this.connectionComponentCommissionListForComponentCompleted(this, new ConnectionComponentCommissionListForComponentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking fetch of one connection's detail. The SoapHeaderAttribute makes the proxy send
        /// the object held in cCalritroAuthenticationValue as a SOAP header. Wrapped/Literal means
        /// the request body is one element named after the operation, in the wsMain namespace, with
        /// one child element per parameter.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListConnectionDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ListConnectionDetail(int ConnectionID, string strDealerCode) {
            // Invoke matches the array to the method's parameters by position, so this order must
            // follow the signature. A SOAP fault returned by the server is raised from here as a
            // SoapException, and the calling thread stays blocked until the response or the
            // timeout arrives.
            object[] results = this.Invoke("ListConnectionDetail", new object[] {
                        ConnectionID,
                        strDealerCode});
            // results[0] is the deserialized return value. A nil DataSet in the response comes
            // back as null, and the reference cast passes that null straight to the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Shorthand that starts the call with a null userState, so the completed event reports a
        /// null UserState.
        /// </summary>
        public void ListConnectionDetailAsync(int ConnectionID, string strDealerCode) {
            this.ListConnectionDetailAsync(ConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// userState is handed back unchanged in the completed event args, which lets a caller tell
        /// overlapping calls apart; CancelAsync also uses it to pick the call to cancel.
        /// </summary>
        public void ListConnectionDetailAsync(int ConnectionID, string strDealerCode, object userState) {
            // The callback delegate is built only on the first async call and cached in this
            // field, so later calls reuse the same instance.
            if ((this.ListConnectionDetailOperationCompleted == null)) {
                this.ListConnectionDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListConnectionDetailOperationCompleted);
            }
            // Returns at once. The completion is posted through the callback to the
            // synchronization context that was current when the call started, so in a UI app the
            // completed event is raised on the thread that made the call.
            this.InvokeAsync("ListConnectionDetail", new object[] {
                        ConnectionID,
                        strDealerCode}, this.ListConnectionDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for ListConnectionDetail. Without a subscriber to
        /// listConnectionDetailCompleted, both the DataSet and any failure are dropped.
        /// </summary>
        private void OnListConnectionDetailOperationCompleted(object arg) {
            if ((this.listConnectionDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw results in the operation-specific args type, so handlers read a
                // typed result instead of indexing the object array.
                this.listConnectionDetailCompleted(this, new ListConnectionDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a whole DataSet to the server and gets a DataSet back. Unlike the header-marked
        /// methods in this file, it carries no SoapHeaderAttribute, so cCalritroAuthenticationValue
        /// is not attached to this request. The DataSet is serialized as its schema plus a
        /// diffgram, so row states such as Added or Modified reach the server.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveConnectionOnly", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveConnectionOnly(System.Data.DataSet ds, string strDealerCode) {
            // ds is serialized at this point. Changes made to it afterwards do not affect the
            // request that was already sent.
            object[] results = this.Invoke("SaveConnectionOnly", new object[] {
                        ds,
                        strDealerCode});
            // The returned DataSet is a new object deserialized from the response and is separate
            // from ds. Any keys or values the server filled in appear only here, not in the
            // DataSet the caller passed in.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the save with a null userState.
        /// </summary>
        public void SaveConnectionOnlyAsync(System.Data.DataSet ds, string strDealerCode) {
            this.SaveConnectionOnlyAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// ds is serialized on the background request, so the caller should not modify it until the
        /// completed event fires.
        /// </summary>
        public void SaveConnectionOnlyAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // The delegate is created once and reused for every later async save.
            if ((this.SaveConnectionOnlyOperationCompleted == null)) {
                this.SaveConnectionOnlyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveConnectionOnlyOperationCompleted);
            }
            // Returns before the save finishes. The outcome is reported only through
            // saveConnectionOnlyCompleted.
            this.InvokeAsync("SaveConnectionOnly", new object[] {
                        ds,
                        strDealerCode}, this.SaveConnectionOnlyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs after an async save. If nothing is subscribed, a failed save goes unnoticed by the
        /// caller.
        /// </summary>
        private void OnSaveConnectionOnlyOperationCompleted(object arg) {
            if ((this.saveConnectionOnlyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object carries both the returned DataSet and Error; on failure the
                // result is not usable.
                this.saveConnectionOnlyCompleted(this, new SaveConnectionOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Asks the server to run a commission calculation and returns its bool answer. It takes
        /// seven integer ids, an effective date and the dealer code, and sends no authentication
        /// header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallConnectionCommissionCalculation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CallConnectionCommissionCalculation(int CallingBy, int SupplierID, int CountryID, int ProductCategoryID, int ProductID, int HandsetID, int TariffID, System.DateTime EffectiveDate, string strDealerCode) {
            // Values are matched to the parameter element names by position. For example, swapping
            // SupplierID and CountryID here would still compile, but the SupplierID value would be
            // sent under the CountryID element, so the order must track the signature exactly.
            object[] results = this.Invoke("CallConnectionCommissionCalculation", new object[] {
                        CallingBy,
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        ProductID,
                        HandsetID,
                        TariffID,
                        EffectiveDate,
                        strDealerCode});
            // An unboxing cast, so results[0] must be a boxed bool. Any other type here throws
            // InvalidCastException.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Starts the calculation with a null userState.
        /// </summary>
        public void CallConnectionCommissionCalculationAsync(int CallingBy, int SupplierID, int CountryID, int ProductCategoryID, int ProductID, int HandsetID, int TariffID, System.DateTime EffectiveDate, string strDealerCode) {
            this.CallConnectionCommissionCalculationAsync(CallingBy, SupplierID, CountryID, ProductCategoryID, ProductID, HandsetID, TariffID, EffectiveDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Same nine values as the blocking form, plus a userState that is echoed in the completion
        /// args.
        /// </summary>
        public void CallConnectionCommissionCalculationAsync(int CallingBy, int SupplierID, int CountryID, int ProductCategoryID, int ProductID, int HandsetID, int TariffID, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            // Caches the callback on first use.
            if ((this.CallConnectionCommissionCalculationOperationCompleted == null)) {
                this.CallConnectionCommissionCalculationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallConnectionCommissionCalculationOperationCompleted);
            }
            // Argument order must match the blocking Invoke above, because both serialize against
            // the same attributed method.
            this.InvokeAsync("CallConnectionCommissionCalculation", new object[] {
                        CallingBy,
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        ProductID,
                        HandsetID,
                        TariffID,
                        EffectiveDate,
                        strDealerCode}, this.CallConnectionCommissionCalculationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the calculation. The bool result only reaches callers who
        /// subscribed to callConnectionCommissionCalculationCompleted.
        /// </summary>
        private void OnCallConnectionCommissionCalculationOperationCompleted(object arg) {
            if ((this.callConnectionCommissionCalculationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers get Results, Error, Cancelled and UserState packed into one args
                // object.
                this.callConnectionCommissionCalculationCompleted(this, new CallConnectionCommissionCalculationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches a report over a DateFrom to DateTo range, filtered by country, region, site,
        /// network and supplier. GroupingType is passed to the server as a raw int. The DateTime
        /// values go out as xsd:dateTime, so their Kind decides whether a time-zone offset is
        /// included.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PenetrationReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PenetrationReport(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int GroupingType, string strDealerCode) {
            // Nine values in signature order; the two dates come first.
            object[] results = this.Invoke("PenetrationReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        GroupingType,
                        strDealerCode});
            // The report comes back as a DataSet, or null if the response element is nil.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the report with a null userState.
        /// </summary>
        public void PenetrationReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int GroupingType, string strDealerCode) {
            this.PenetrationReportAsync(DateFrom, DateTo, CountryID, RegionID, SiteID, NetworkID, SupplierID, GroupingType, strDealerCode, null);
        }
        
        /// <summary>
        /// userState lets a caller match this completion to its request when several reports are in
        /// flight.
        /// </summary>
        public void PenetrationReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int GroupingType, string strDealerCode, object userState) {
            // The callback is created once per proxy instance.
            if ((this.PenetrationReportOperationCompleted == null)) {
                this.PenetrationReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPenetrationReportOperationCompleted);
            }
            // Report generation runs without blocking the caller; the DataSet arrives through
            // penetrationReportCompleted.
            this.InvokeAsync("PenetrationReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        GroupingType,
                        strDealerCode}, this.PenetrationReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the report completion, or drops it if penetrationReportCompleted has no handlers.
        /// </summary>
        private void OnPenetrationReportOperationCompleted(object arg) {
            if ((this.penetrationReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The report DataSet is in Results; if Error is set, there is no valid result.
                this.penetrationReportCompleted(this, new PenetrationReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches data for printing connection proofs, looked up by SaleOrderID and ConnectionID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionProofApplicationPrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionProofApplicationPrintSelect(int SaleOrderID, int ConnectionID, string strDealerCode) {
            // The array order, SaleOrderID then ConnectionID then dealer code, must stay in line
            // with the parameter list.
            object[] results = this.Invoke("ConnectionProofApplicationPrintSelect", new object[] {
                        SaleOrderID,
                        ConnectionID,
                        strDealerCode});
            // Returns the print data, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the fetch with a null userState.
        /// </summary>
        public void ConnectionProofApplicationPrintSelectAsync(int SaleOrderID, int ConnectionID, string strDealerCode) {
            this.ConnectionProofApplicationPrintSelectAsync(SaleOrderID, ConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form of the proof print lookup; userState comes back in the completion args.
        /// </summary>
        public void ConnectionProofApplicationPrintSelectAsync(int SaleOrderID, int ConnectionID, string strDealerCode, object userState) {
            // Caches the callback for reuse.
            if ((this.ConnectionProofApplicationPrintSelectOperationCompleted == null)) {
                this.ConnectionProofApplicationPrintSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionProofApplicationPrintSelectOperationCompleted);
            }
            // The name string must match ConnectionProofApplicationPrintSelect exactly for the
            // base class to find the SOAP mapping.
            this.InvokeAsync("ConnectionProofApplicationPrintSelect", new object[] {
                        SaleOrderID,
                        ConnectionID,
                        strDealerCode}, this.ConnectionProofApplicationPrintSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay; it does nothing when no handler is attached.
        /// </summary>
        private void OnConnectionProofApplicationPrintSelectOperationCompleted(object arg) {
            if ((this.connectionProofApplicationPrintSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.connectionProofApplicationPrintSelectCompleted(this, new ConnectionProofApplicationPrintSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The two adjacent string literals join into one constant, so the SOAP action ends with
        /// the full operation name. This variant selects the print data by DespatchID in place of
        /// ConnectionID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionProofApplicationPrintSelectByD" +
            "espatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionProofApplicationPrintSelectByDespatch(int SaleOrderID, int DespatchID, string strDealerCode) {
            // DespatchID takes the second position, where the ConnectionID variant puts
            // ConnectionID.
            object[] results = this.Invoke("ConnectionProofApplicationPrintSelectByDespatch", new object[] {
                        SaleOrderID,
                        DespatchID,
                        strDealerCode});
            // Gives back the deserialized DataSet, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the despatch-based fetch with a null userState.
        /// </summary>
        public void ConnectionProofApplicationPrintSelectByDespatchAsync(int SaleOrderID, int DespatchID, string strDealerCode) {
            this.ConnectionProofApplicationPrintSelectByDespatchAsync(SaleOrderID, DespatchID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form keyed by SaleOrderID and DespatchID.
        /// </summary>
        public void ConnectionProofApplicationPrintSelectByDespatchAsync(int SaleOrderID, int DespatchID, string strDealerCode, object userState) {
            // The delegate is created lazily and kept for later calls.
            if ((this.ConnectionProofApplicationPrintSelectByDespatchOperationCompleted == null)) {
                this.ConnectionProofApplicationPrintSelectByDespatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionProofApplicationPrintSelectByDespatchOperationCompleted);
            }
            // The name string must be the full ...ByDespatch name; the shorter name would route to
            // the ConnectionID variant.
            this.InvokeAsync("ConnectionProofApplicationPrintSelectByDespatch", new object[] {
                        SaleOrderID,
                        DespatchID,
                        strDealerCode}, this.ConnectionProofApplicationPrintSelectByDespatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the despatch lookup.
        /// </summary>
        private void OnConnectionProofApplicationPrintSelectByDespatchOperationCompleted(object arg) {
            if ((this.connectionProofApplicationPrintSelectByDespatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Packs the raw results and status into the ByDespatch args type before raising
                // the event.
                this.connectionProofApplicationPrintSelectByDespatchCompleted(this, new ConnectionProofApplicationPrintSelectByDespatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The broadest report call, with ten parameters. ReportOption and BreakdownType are plain
        /// ints whose meaning is decided by the server.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionPerformanceReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionPerformanceReport(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int ReportOption, int BreakdownType, string strDealerCode) {
            // Ten values in signature order. ReportOption and BreakdownType sit next to each other
            // and are both int, so swapping them would still compile.
            object[] results = this.Invoke("ConnectionPerformanceReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        ReportOption,
                        BreakdownType,
                        strDealerCode});
            // Returns the performance data as a DataSet, or null if the response holds a nil
            // DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the report with a null userState.
        /// </summary>
        public void ConnectionPerformanceReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int ReportOption, int BreakdownType, string strDealerCode) {
            this.ConnectionPerformanceReportAsync(DateFrom, DateTo, CountryID, RegionID, SiteID, NetworkID, SupplierID, ReportOption, BreakdownType, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form with the same ten values plus userState.
        /// </summary>
        public void ConnectionPerformanceReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int ReportOption, int BreakdownType, string strDealerCode, object userState) {
            // The callback is built on the first async call only.
            if ((this.ConnectionPerformanceReportOperationCompleted == null)) {
                this.ConnectionPerformanceReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionPerformanceReportOperationCompleted);
            }
            // The completion goes to OnConnectionPerformanceReportOperationCompleted through the
            // cached callback.
            this.InvokeAsync("ConnectionPerformanceReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        ReportOption,
                        BreakdownType,
                        strDealerCode}, this.ConnectionPerformanceReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises connectionPerformanceReportCompleted when it has subscribers; otherwise the
        /// report is discarded.
        /// </summary>
        private void OnConnectionPerformanceReportOperationCompleted(object arg) {
            if ((this.connectionPerformanceReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled travel with the results, so a handler can tell a failed
                // report from an empty one.
                this.connectionPerformanceReportCompleted(this, new ConnectionPerformanceReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same date and location filters as the penetration report, but the last integer filter is
        /// ProductCategoryID rather than a grouping choice.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NettConnectionReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NettConnectionReport(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int ProductCategoryID, string strDealerCode) {
            // Values are in signature order, with ProductCategoryID just before the dealer code.
            object[] results = this.Invoke("NettConnectionReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        ProductCategoryID,
                        strDealerCode});
            // Returns the report DataSet, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the report with a null userState.
        /// </summary>
        public void NettConnectionReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int ProductCategoryID, string strDealerCode) {
            this.NettConnectionReportAsync(DateFrom, DateTo, CountryID, RegionID, SiteID, NetworkID, SupplierID, ProductCategoryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form; userState is echoed back in the completion.
        /// </summary>
        public void NettConnectionReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int SupplierID, int ProductCategoryID, string strDealerCode, object userState) {
            // Creates and caches the callback on first use.
            if ((this.NettConnectionReportOperationCompleted == null)) {
                this.NettConnectionReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnNettConnectionReportOperationCompleted);
            }
            // Returns immediately; the report arrives through nettConnectionReportCompleted.
            this.InvokeAsync("NettConnectionReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        ProductCategoryID,
                        strDealerCode}, this.NettConnectionReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the nett report.
        /// </summary>
        private void OnNettConnectionReportOperationCompleted(object arg) {
            if ((this.nettConnectionReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers read the typed result from the args after checking Error.
                this.nettConnectionReportCompleted(this, new NettConnectionReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This report filters by EmployeeID where the other reports use RegionID, and it also
        /// sends LogedInEmployeeID, the only report here with two employee ids.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionAnalysisReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionAnalysisReport(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int EmployeeID, int SiteID, int NetworkID, int SupplierID, int LogedInEmployeeID, string strDealerCode) {
            // EmployeeID and LogedInEmployeeID are both int and four places apart; keep each in
            // its own slot so the server gets the right employee for each role.
            object[] results = this.Invoke("ConnectionAnalysisReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        EmployeeID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        LogedInEmployeeID,
                        strDealerCode});
            // Returns the analysis rows, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the analysis with a null userState.
        /// </summary>
        public void ConnectionAnalysisReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int EmployeeID, int SiteID, int NetworkID, int SupplierID, int LogedInEmployeeID, string strDealerCode) {
            this.ConnectionAnalysisReportAsync(DateFrom, DateTo, CountryID, EmployeeID, SiteID, NetworkID, SupplierID, LogedInEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form of the analysis report.
        /// </summary>
        public void ConnectionAnalysisReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int EmployeeID, int SiteID, int NetworkID, int SupplierID, int LogedInEmployeeID, string strDealerCode, object userState) {
            // The delegate is made once per proxy and then reused.
            if ((this.ConnectionAnalysisReportOperationCompleted == null)) {
                this.ConnectionAnalysisReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionAnalysisReportOperationCompleted);
            }
            // The array order must match the blocking Invoke so that both paths send the same
            // elements.
            this.InvokeAsync("ConnectionAnalysisReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        EmployeeID,
                        SiteID,
                        NetworkID,
                        SupplierID,
                        LogedInEmployeeID,
                        strDealerCode}, this.ConnectionAnalysisReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the completion, or drops it if connectionAnalysisReportCompleted has no handlers.
        /// </summary>
        private void OnConnectionAnalysisReportOperationCompleted(object arg) {
            if ((this.connectionAnalysisReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the analysis-specific args from the raw completion state.
                this.connectionAnalysisReportCompleted(this, new ConnectionAnalysisReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Renewal report with three bool switches, OnlyNewAndUpgrades, OnlyInduvidual and
        /// OnlyCompanies, each sent to the server as a separate flag.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionRenewalReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionRenewalReport(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int EmployeeID, bool OnlyNewAndUpgrades, bool OnlyInduvidual, bool OnlyCompanies, string strDealerCode) {
            // Eleven values. The three bools are adjacent and positional, so their order must not
            // change.
            object[] results = this.Invoke("ConnectionRenewalReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        EmployeeID,
                        OnlyNewAndUpgrades,
                        OnlyInduvidual,
                        OnlyCompanies,
                        strDealerCode});
            // Returns the renewal rows, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the report with a null userState.
        /// </summary>
        public void ConnectionRenewalReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int EmployeeID, bool OnlyNewAndUpgrades, bool OnlyInduvidual, bool OnlyCompanies, string strDealerCode) {
            this.ConnectionRenewalReportAsync(DateFrom, DateTo, CountryID, RegionID, SiteID, NetworkID, EmployeeID, OnlyNewAndUpgrades, OnlyInduvidual, OnlyCompanies, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form with the three flags and a userState.
        /// </summary>
        public void ConnectionRenewalReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int CountryID, int RegionID, int SiteID, int NetworkID, int EmployeeID, bool OnlyNewAndUpgrades, bool OnlyInduvidual, bool OnlyCompanies, string strDealerCode, object userState) {
            // Caches the callback for later renewal requests.
            if ((this.ConnectionRenewalReportOperationCompleted == null)) {
                this.ConnectionRenewalReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionRenewalReportOperationCompleted);
            }
            // Returns at once; the result comes back through connectionRenewalReportCompleted.
            this.InvokeAsync("ConnectionRenewalReport", new object[] {
                        DateFrom,
                        DateTo,
                        CountryID,
                        RegionID,
                        SiteID,
                        NetworkID,
                        EmployeeID,
                        OnlyNewAndUpgrades,
                        OnlyInduvidual,
                        OnlyCompanies,
                        strDealerCode}, this.ConnectionRenewalReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the renewal report.
        /// </summary>
        private void OnConnectionRenewalReportOperationCompleted(object arg) {
            if ((this.connectionRenewalReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get the DataSet together with the Error and Cancelled status.
                this.connectionRenewalReportCompleted(this, new ConnectionRenewalReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists the connections of one sale order. Like ListConnectionDetail, it sends
        /// cCalritroAuthenticationValue as a SOAP header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionList(int iSaleOrderID, string strDealerCode) {
            // iSaleOrderID is sent under the parameter's own name, because the element names come
            // from the method signature.
            object[] results = this.Invoke("ConnectionList", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            // Returns the list DataSet, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the list with a null userState.
        /// </summary>
        public void ConnectionListAsync(int iSaleOrderID, string strDealerCode) {
            this.ConnectionListAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form; the header attribute sits on the blocking method, which the base class uses
        /// as the method description for this operation name.
        /// </summary>
        public void ConnectionListAsync(int iSaleOrderID, string strDealerCode, object userState) {
            // The callback is built once and reused.
            if ((this.ConnectionListOperationCompleted == null)) {
                this.ConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionListOperationCompleted);
            }
            // The name must be ConnectionList exactly, or the lookup fails.
            this.InvokeAsync("ConnectionList", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.ConnectionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the list completion when connectionListCompleted has subscribers.
        /// </summary>
        private void OnConnectionListOperationCompleted(object arg) {
            if ((this.connectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the results in ConnectionListCompletedEventArgs for typed access.
                this.connectionListCompleted(this, new ConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists a customer's connections. ExcludeSaleOrder is a server-side switch that is sent
        /// together with SaleOrderID. This call also carries the authentication header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionListForCustomer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionListForCustomer(int CustomerID, int SaleOrderID, bool ExcludeSaleOrder, string strDealerCode) {
            // Four values in signature order, CustomerID first and the dealer code last.
            object[] results = this.Invoke("ConnectionListForCustomer", new object[] {
                        CustomerID,
                        SaleOrderID,
                        ExcludeSaleOrder,
                        strDealerCode});
            // Returns the customer's connections, or null if the response holds a nil DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the lookup with a null userState.
        /// </summary>
        public void ConnectionListForCustomerAsync(int CustomerID, int SaleOrderID, bool ExcludeSaleOrder, string strDealerCode) {
            this.ConnectionListForCustomerAsync(CustomerID, SaleOrderID, ExcludeSaleOrder, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form with the same four values and a userState.
        /// </summary>
        public void ConnectionListForCustomerAsync(int CustomerID, int SaleOrderID, bool ExcludeSaleOrder, string strDealerCode, object userState) {
            // Creates the callback on the first async lookup only.
            if ((this.ConnectionListForCustomerOperationCompleted == null)) {
                this.ConnectionListForCustomerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionListForCustomerOperationCompleted);
            }
            // The outcome is delivered through connectionListForCustomerCompleted.
            this.InvokeAsync("ConnectionListForCustomer", new object[] {
                        CustomerID,
                        SaleOrderID,
                        ExcludeSaleOrder,
                        strDealerCode}, this.ConnectionListForCustomerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the customer lookup; with no handler attached, results and errors
        /// are lost.
        /// </summary>
        private void OnConnectionListForCustomerOperationCompleted(object arg) {
            if ((this.connectionListForCustomerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the results, error, cancel flag and userState on in one typed args
                // object.
                this.connectionListForCustomerCompleted(this, new ConnectionListForCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
