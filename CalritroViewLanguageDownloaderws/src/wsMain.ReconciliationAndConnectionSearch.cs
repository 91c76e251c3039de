/*
 * Client-side SOAP proxy methods, added to the wsMain partial class, for commission statement,
 * reconciliation, dispute, connection and backorder operations on a remote service. Each blocking
 * method packs its arguments into an object array in declaration order and passes it to the base
 * class's Invoke with the operation name. It then casts the first result element to a DataSet,
 * bool or byte array. The Async overloads pass the same array to InvokeAsync with a lazily built
 * SendOrPostCallback and an optional userState, and return at once. When the call ends, the
 * matching OnXxxOperationCompleted method wraps the outcome in operation-specific args and raises
 * the stored handler, if one is set.
 */
using System;
using System.ComponentModel;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.Data;


namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Each operation has a blocking method and two Async overloads. These callbacks start null
        /// and are created on the first Async call for their operation.
        /// </summary>
        private System.Threading.SendOrPostCallback CommissionStatementListByCommissionPaymentIDOperationCompleted;
        
        /// <summary>
        /// Built by the userState overload of ReverseCommissionStatementAsync the first time it
        /// runs. Later calls for this operation pass the same delegate to InvokeAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ReverseCommissionStatementOperationCompleted;
        
        /// <summary>
        /// Set on the first ReconciliationSearchAsync call and bound to
        /// OnReconciliationSearchOperationCompleted on this instance, so results always report back
        /// to this proxy's handler field.
        /// </summary>
        private System.Threading.SendOrPostCallback ReconciliationSearchOperationCompleted;
        
        /// <summary>
        /// Belongs to the DataSet form of the dispute search. The byte-list form has its own
        /// callback field below, so the two operations never share a completion path.
        /// </summary>
        private System.Threading.SendOrPostCallback ReconciliationDisputesSearchOperationCompleted;
        
        /// <summary>
        /// Routes completions of ReconciliationDisputesSearchByteListAsync to
        /// OnReconciliationDisputesSearchByteListOperationCompleted. It is created on first use,
        /// like the fields above.
        /// </summary>
        private System.Threading.SendOrPostCallback ReconciliationDisputesSearchByteListOperationCompleted;
        
        /// <summary>
        /// Callback for ConnectionSearchAsync. It is separate from the WithEmployee variant's
        /// field, so each operation raises only its own handler.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionSearchOperationCompleted;
        
        /// <summary>
        /// Callback for ConnectionSearchWithEmployeeAsync, created lazily on the first call.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionSearchWithEmployeeOperationCompleted;

        /// <summary>
        /// Callback for the twenty-two-argument ConnectionViewSearchWithEmployeeAsync, built the
        /// first time that overload runs.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionViewSearchWithEmployeeOperationCompleted;

        /// <summary>
        /// Callback for SuspendedConnectionListByteAsync. It stays null until that method is first
        /// called with a userState, directly or through the shorter overload.
        /// </summary>
        private System.Threading.SendOrPostCallback SuspendedConnectionListByteOperationCompleted;
        
        /// <summary>
        /// One completion handler per operation. Each OnXxxOperationCompleted method raises its
        /// handler only when the handler is set. With none set, the result and any error of a
        /// background call go nowhere.
        /// </summary>
        private ListCommissionDisputeSummaryCompletedEventHandler listCommissionDisputeSummaryCompletedHandler;
        
        /// <summary>
        /// Read at completion time by
        /// OnCommissionStatementListByCommissionPaymentIDOperationCompleted. Whatever handler is
        /// stored when the result arrives is the one that runs.
        /// </summary>
        private CommissionStatementListByCommissionPaymentIDCompletedEventHandler commissionStatementListByCommissionPaymentIDCompletedHandler;
        
        /// <summary>
        /// Receives the outcome of ReverseCommissionStatementAsync. The bool result sits inside the
        /// Results array handed to the args constructor.
        /// </summary>
        private ReverseCommissionStatementCompletedEventHandler reverseCommissionStatementCompletedHandler;
        
        /// <summary>
        /// Handler for ReconciliationSearch completions. If it is null when a background call
        /// finishes, that result is dropped.
        /// </summary>
        private ReconciliationSearchCompletedEventHandler reconciliationSearchCompletedHandler;
        
        /// <summary>
        /// Handler for the DataSet dispute search. It is kept apart from the byte-list handler
        /// below, even though both operations take identical arguments.
        /// </summary>
        private ReconciliationDisputesSearchCompletedEventHandler reconciliationDisputesSearchCompletedHandler;
        
        /// <summary>
        /// Handler for the byte-list dispute search. Its args receive a Results array whose first
        /// element is the decoded byte array, or null.
        /// </summary>
        private ReconciliationDisputesSearchByteListCompletedEventHandler reconciliationDisputesSearchByteListCompletedHandler;
        
        /// <summary>
        /// Handler raised for ConnectionSearch completions only, never for the WithEmployee
        /// variants.
        /// </summary>
        private ConnectionSearchCompletedEventHandler connectionSearchCompletedHandler;
        
        /// <summary>
        /// Handler raised for ConnectionSearchWithEmployee completions.
        /// </summary>
        private ConnectionSearchWithEmployeeCompletedEventHandler connectionSearchWithEmployeeCompletedHandler;

        /// <summary>
        /// Handler raised for ConnectionViewSearchWithEmployee completions, the only operation here
        /// that sends a SOAP header.
        /// </summary>
        private ConnectionViewSearchWithEmployeeCompletedEventHandler connectionViewSearchWithEmployeeCompletedHandler;

        /// <summary>
        /// Handler raised for SuspendedConnectionListByte completions. Its Results carry a byte
        /// array rather than a DataSet.
        /// </summary>
        private SuspendedConnectionListByteCompletedEventHandler suspendedConnectionListByteCompletedHandler;
                      
        /// <summary>
        /// Runs through the SendOrPostCallback given to InvokeAsync, on the synchronization context
        /// captured when the call started. In a forms app that is the UI thread, so the handler can
        /// touch controls directly.
        /// </summary>
        private void OnListCommissionDisputeSummaryOperationCompleted(object arg) {
            // The field is checked when the result arrives, not when the call starts. A handler
            // attached after the Async call but before completion still receives the result, and
            // one removed in between does not.
            if ((this.listCommissionDisputeSummaryCompletedHandler != null)) {
                // Results, Error, Cancelled and UserState are passed into the typed args
                // unchanged. A failed call is not thrown here; the handler has to check Error.
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // The handler runs synchronously inside this callback. An exception it throws is
                // not caught here and does not end up in the args; it leaves this method on the
                // posting thread.
                this.listCommissionDisputeSummaryCompletedHandler(this, new ListCommissionDisputeSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal, wrapped style. The request element takes the method's name, and each
        /// parameter becomes a child element named after the C# parameter. Renaming a parameter
        /// changes the element the service reads. The SOAPAction is one string; the + only splits
        /// it across two lines.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementListByCommissionPayme" +
            "ntID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementListByCommissionPaymentID(int iCommissionPaymentID, string strDealerCode) {
            // Invoke finds this method by the name passed here to read its SOAP attributes, so the
            // string must equal the method name. The array must list the arguments in declaration
            // order. Blocks the calling thread; a server fault comes back as SoapException and a
            // transport failure as WebException.
            object[] results = this.Invoke("CommissionStatementListByCommissionPaymentID", new object[] {
                        iCommissionPaymentID,
                        strDealerCode});
            // results[0] holds the return value, with the DataSet rebuilt from the XML in the
            // response. If it is null the cast yields null, not an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Shorthand overload that passes null as userState. The completed args then carry null in
        /// UserState, so a handler serving several such calls cannot tell them apart.
        /// </summary>
        public void CommissionStatementListByCommissionPaymentIDAsync(int iCommissionPaymentID, string strDealerCode) {
            // Forwards to the three-argument overload, which does all of the work.
            this.CommissionStatementListByCommissionPaymentIDAsync(iCommissionPaymentID, strDealerCode, null);
        }
        
        /// <summary>
        /// userState is handed back in the completed args and is the key CancelAsync uses to find
        /// this call. Give each outstanding call its own object.
        /// </summary>
        public void CommissionStatementListByCommissionPaymentIDAsync(int iCommissionPaymentID, string strDealerCode, object userState) {
            // Created once and then reused, so repeated calls share one delegate.
            if ((this.CommissionStatementListByCommissionPaymentIDOperationCompleted == null)) {
                // The delegate is bound to this instance's completion method, so a result always
                // goes back through this proxy's own handler field and never another instance's.
                this.CommissionStatementListByCommissionPaymentIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementListByCommissionPaymentIDOperationCompleted);
            }
            // InvokeAsync reads the attributes of the blocking method with this name. That method
            // must keep this name and the same parameter order. Returns at once; the result
            // arrives through the callback.
            this.InvokeAsync("CommissionStatementListByCommissionPaymentID", new object[] {
                        iCommissionPaymentID,
                        strDealerCode}, this.CommissionStatementListByCommissionPaymentIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the InvokeCompletedEventArgs built by the base class. The parameter is typed
        /// object only because SendOrPostCallback takes object.
        /// </summary>
        private void OnCommissionStatementListByCommissionPaymentIDOperationCompleted(object arg) {
            if ((this.commissionStatementListByCommissionPaymentIDCompletedHandler != null)) {
                // The cast holds because this method is only ever registered through the callback
                // field handed to InvokeAsync.
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // Results is the same array the blocking method reads. For this operation, its
                // first element is the DataSet rebuilt from the response, or null.
                this.commissionStatementListByCommissionPaymentIDCompletedHandler(this, new CommissionStatementListByCommissionPaymentIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// With wrapped parameters, the element names are CommissionStatementID, ReverseEmployeeID
        /// and strDealerCode, exactly as spelled and capitalised in the signature below.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReverseCommissionStatement", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ReverseCommissionStatement(int CommissionStatementID, int ReverseEmployeeID, string strDealerCode) {
            // Same argument rules as the searches: the array order follows the signature.
            object[] results = this.Invoke("ReverseCommissionStatement", new object[] {
                        CommissionStatementID,
                        ReverseEmployeeID,
                        strDealerCode});
            // Unboxing a null results[0] to bool throws NullReferenceException. The DataSet casts
            // elsewhere let null through.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, so the completed args report null in UserState.
        /// </summary>
        public void ReverseCommissionStatementAsync(int CommissionStatementID, int ReverseEmployeeID, string strDealerCode) {
            // Shorter overload; adds no logic of its own.
            this.ReverseCommissionStatementAsync(CommissionStatementID, ReverseEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// The array is object[], so swapping CommissionStatementID and ReverseEmployeeID would
        /// still compile, and would send each value under the other's element name without any
        /// error.
        /// </summary>
        public void ReverseCommissionStatementAsync(int CommissionStatementID, int ReverseEmployeeID, string strDealerCode, object userState) {
            // The callback is built once per proxy instance, on the first call to this overload.
            if ((this.ReverseCommissionStatementOperationCompleted == null)) {
                this.ReverseCommissionStatementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReverseCommissionStatementOperationCompleted);
            }
            // Returns before the request completes. The bool comes back boxed in Results and is
            // not unboxed in this class.
            this.InvokeAsync("ReverseCommissionStatement", new object[] {
                        CommissionStatementID,
                        ReverseEmployeeID,
                        strDealerCode}, this.ReverseCommissionStatementOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs for every finished call, including failed or cancelled ones. The handler has to
        /// look at Error and Cancelled before it uses the result.
        /// </summary>
        private void OnReverseCommissionStatementOperationCompleted(object arg) {
            if ((this.reverseCommissionStatementCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // Copies the four outcome values into the typed args without any change.
                this.reverseCommissionStatementCompletedHandler(this, new ReverseCommissionStatementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// sSelectedNetworks is a string here, while both dispute searches take iSelectedNetworks
        /// as an int. Values are not interchangeable between the two. bPrePay travels as an int,
        /// not as a boolean element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationSearch(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, string sSelectedNetworks, int bPrePay, int iReconciliationStatusID, string sFilter, string sStatementRef, string strDealerCode) {
            // Nine values, in the same order as the parameters above.
            object[] results = this.Invoke("ReconciliationSearch", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        sSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        sFilter,
                        sStatementRef,
                        strDealerCode});
            // For this operation, results holds one element, since the signature has no out or ref
            // parameters that would add more.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Nine-argument form; forwards all values together with a null userState.
        /// </summary>
        public void ReconciliationSearchAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, string sSelectedNetworks, int bPrePay, int iReconciliationStatusID, string sFilter, string sStatementRef, string strDealerCode) {
            this.ReconciliationSearchAsync(iServiceprovider, dtPeriodStartDate, dtPeriodEndDate, sSelectedNetworks, bPrePay, iReconciliationStatusID, sFilter, sStatementRef, strDealerCode, null);
        }
        
        /// <summary>
        /// sSelectedNetworks is sent as text exactly as given. This class does no formatting,
        /// splitting or validation on it.
        /// </summary>
        public void ReconciliationSearchAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, string sSelectedNetworks, int bPrePay, int iReconciliationStatusID, string sFilter, string sStatementRef, string strDealerCode, object userState) {
            // If the field is null, this is the first async ReconciliationSearch on this proxy,
            // and the callback is created now.
            if ((this.ReconciliationSearchOperationCompleted == null)) {
                this.ReconciliationSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationSearchOperationCompleted);
            }
            // Same nine values and order as the blocking call. A change to one must be made to the
            // other.
            this.InvokeAsync("ReconciliationSearch", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        sSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        sFilter,
                        sStatementRef,
                        strDealerCode}, this.ReconciliationSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of ReconciliationSearchAsync, whether it succeeded, failed or was
        /// cancelled.
        /// </summary>
        private void OnReconciliationSearchOperationCompleted(object arg) {
            if ((this.reconciliationSearchCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // The DataSet, if any, stays inside Results; this method does not read or cast it.
                this.reconciliationSearchCompletedHandler(this, new ReconciliationSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes exactly the same parameters as ReconciliationDisputesSearchByteList; only the
        /// return type differs. Keep the two lists in step.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationDisputesSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationDisputesSearch(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, string strDealerCode) {
            // bResolved and bPrePay are sent as int values, in the positions shown.
            object[] results = this.Invoke("ReconciliationDisputesSearch", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        iSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        bResolved,
                        sFilter,
                        sStatementRef,
                        strDealerCode});
            // A null results[0] gives a null DataSet, not an empty one, so callers must test for
            // null before they read tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Ten-argument form of the DataSet dispute search; forwards with a null userState.
        /// </summary>
        public void ReconciliationDisputesSearchAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, string strDealerCode) {
            this.ReconciliationDisputesSearchAsync(iServiceprovider, dtPeriodStartDate, dtPeriodEndDate, iSelectedNetworks, bPrePay, iReconciliationStatusID, bResolved, sFilter, sStatementRef, strDealerCode, null);
        }
        
        /// <summary>
        /// Any int value is accepted for bPrePay and bResolved. Nothing in this class limits them
        /// to 0 or 1.
        /// </summary>
        public void ReconciliationDisputesSearchAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, string strDealerCode, object userState) {
            // Lazily creates the callback for this operation on the first call.
            if ((this.ReconciliationDisputesSearchOperationCompleted == null)) {
                this.ReconciliationDisputesSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationDisputesSearchOperationCompleted);
            }
            // This array must match the blocking method's ten parameters in order.
            // iSelectedNetworks is at index 3 and bResolved at index 6, as in the declaration.
            this.InvokeAsync("ReconciliationDisputesSearch", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        iSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        bResolved,
                        sFilter,
                        sStatementRef,
                        strDealerCode}, this.ReconciliationDisputesSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of ReconciliationDisputesSearchAsync.
        /// </summary>
        private void OnReconciliationDisputesSearchOperationCompleted(object arg) {
            if ((this.reconciliationDisputesSearchCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // A failed call arrives with Error set, and the handler has to check it; nothing
                // is thrown here.
                this.reconciliationDisputesSearchCompletedHandler(this, new ReconciliationDisputesSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return attribute types the response element as base64Binary. The bytes arrive as
        /// base64 text and are decoded into the byte[] before this method returns.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationDisputesSearchByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ReconciliationDisputesSearchByteList(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, string strDealerCode) {
            // These are the same ten values in the same order as ReconciliationDisputesSearch.
            // Only the SOAPAction and the response shape differ between the two.
            object[] results = this.Invoke("ReconciliationDisputesSearchByteList", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        iSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        bResolved,
                        sFilter,
                        sStatementRef,
                        strDealerCode});
            // The array comes back already decoded, and its contents are opaque to this class.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState to the eleven-argument overload.
        /// </summary>
        public void ReconciliationDisputesSearchByteListAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, string strDealerCode) {
            this.ReconciliationDisputesSearchByteListAsync(iServiceprovider, dtPeriodStartDate, dtPeriodEndDate, iSelectedNetworks, bPrePay, iReconciliationStatusID, bResolved, sFilter, sStatementRef, strDealerCode, null);
        }
        
        /// <summary>
        /// The base64 decoding that the return attribute triggers also applies to this async path,
        /// because InvokeAsync uses the blocking method's metadata.
        /// </summary>
        public void ReconciliationDisputesSearchByteListAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, string strDealerCode, object userState) {
            // The callback is created on first use and reused for every later byte-list dispute
            // search.
            if ((this.ReconciliationDisputesSearchByteListOperationCompleted == null)) {
                this.ReconciliationDisputesSearchByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationDisputesSearchByteListOperationCompleted);
            }
            // The operation name must match ReconciliationDisputesSearchByteList exactly. Passing
            // the DataSet operation's name would send the request to the other SOAPAction.
            this.InvokeAsync("ReconciliationDisputesSearchByteList", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        iSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        bResolved,
                        sFilter,
                        sStatementRef,
                        strDealerCode}, this.ReconciliationDisputesSearchByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of ReconciliationDisputesSearchByteListAsync.
        /// </summary>
        private void OnReconciliationDisputesSearchByteListOperationCompleted(object arg) {
            if ((this.reconciliationDisputesSearchByteListCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // Results holds the decoded byte array, or null, exactly as the blocking method
                // would get it.
                this.reconciliationDisputesSearchByteListCompletedHandler(this, new ReconciliationDisputesSearchByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ConnectionSearchWithEmployee below sends the same values with EmployeeID added.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionSearch(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, string strDealerCode) {
            // Nine values; iSiteID comes just before strDealerCode.
            object[] results = this.Invoke("ConnectionSearch", new object[] {
                        iServiceproviderID,
                        dtActivatedDateFrom,
                        dtActivatedDateTo,
                        sConnectionReference,
                        sPhoneNo,
                        sIMEI,
                        sNote,
                        iSiteID,
                        strDealerCode});
            // A null response gives null here, as in the reconciliation searches.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Nine-argument form; passes a null userState.
        /// </summary>
        public void ConnectionSearchAsync(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, string strDealerCode) {
            this.ConnectionSearchAsync(iServiceproviderID, dtActivatedDateFrom, dtActivatedDateTo, sConnectionReference, sPhoneNo, sIMEI, sNote, iSiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// Both DateTime bounds are always sent, because DateTime cannot be null. The service
        /// receives a value even when the caller means no date filter.
        /// </summary>
        public void ConnectionSearchAsync(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, string strDealerCode, object userState) {
            // The callback is created on the first async ConnectionSearch call.
            if ((this.ConnectionSearchOperationCompleted == null)) {
                this.ConnectionSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionSearchOperationCompleted);
            }
            // This array must follow the blocking method's order: iSiteID at index 7 and
            // strDealerCode at index 8.
            this.InvokeAsync("ConnectionSearch", new object[] {
                        iServiceproviderID,
                        dtActivatedDateFrom,
                        dtActivatedDateTo,
                        sConnectionReference,
                        sPhoneNo,
                        sIMEI,
                        sNote,
                        iSiteID,
                        strDealerCode}, this.ConnectionSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of ConnectionSearchAsync, including failures and cancellations.
        /// </summary>
        private void OnConnectionSearchOperationCompleted(object arg) {
            if ((this.connectionSearchCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // Wraps the raw outcome in ConnectionSearchCompletedEventArgs and raises the
                // stored handler.
                this.connectionSearchCompletedHandler(this, new ConnectionSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same parameters as ConnectionSearch plus EmployeeID, inserted between iSiteID and
        /// strDealerCode. Every position after iSiteID is one later than in ConnectionSearch.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionSearchWithEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionSearchWithEmployee(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, int EmployeeID, string strDealerCode) {
            // With EmployeeID at index 8, strDealerCode moves to index 9. In ConnectionSearch,
            // strDealerCode sits at index 8.
            object[] results = this.Invoke("ConnectionSearchWithEmployee", new object[] {
                        iServiceproviderID,
                        dtActivatedDateFrom,
                        dtActivatedDateTo,
                        sConnectionReference,
                        sPhoneNo,
                        sIMEI,
                        sNote,
                        iSiteID,
                        EmployeeID,
                        strDealerCode});
            // A null response gives null here rather than an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Ten-argument form; forwards with a null userState.
        /// </summary>
        public void ConnectionSearchWithEmployeeAsync(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, int EmployeeID, string strDealerCode) {
            this.ConnectionSearchWithEmployeeAsync(iServiceproviderID, dtActivatedDateFrom, dtActivatedDateTo, sConnectionReference, sPhoneNo, sIMEI, sNote, iSiteID, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// iSiteID and EmployeeID are adjacent ints. Swapping them here would compile and send each
        /// value under the other's element name.
        /// </summary>
        public void ConnectionSearchWithEmployeeAsync(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, int EmployeeID, string strDealerCode, object userState) {
            // The callback is built the first time this overload runs.
            if ((this.ConnectionSearchWithEmployeeOperationCompleted == null)) {
                this.ConnectionSearchWithEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionSearchWithEmployeeOperationCompleted);
            }
            // EmployeeID must stay between iSiteID and strDealerCode here as well.
            this.InvokeAsync("ConnectionSearchWithEmployee", new object[] {
                        iServiceproviderID,
                        dtActivatedDateFrom,
                        dtActivatedDateTo,
                        sConnectionReference,
                        sPhoneNo,
                        sIMEI,
                        sNote,
                        iSiteID,
                        EmployeeID,
                        strDealerCode}, this.ConnectionSearchWithEmployeeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of ConnectionSearchWithEmployeeAsync.
        /// </summary>
        private void OnConnectionSearchWithEmployeeOperationCompleted(object arg) {
            if ((this.connectionSearchWithEmployeeCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // Raises the stored handler with the raw outcome copied into typed args.
                this.connectionSearchWithEmployeeCompletedHandler(this, new ConnectionSearchWithEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Adds a SOAP header whose value is read, at call time, from the member of this class
        /// named cCalritroAuthenticationValue. The string must match that member's name exactly.
        /// Among these operations, only this one carries the header.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionViewSearchWithEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionViewSearchWithEmployee(
                    int ServiceProviderID, 
                    System.DateTime DateFrom, 
                    System.DateTime DateTo, 
                    string ConnectionReference, 
                    string SaleOrderReferance, 
                    string PhoneNumber, 
                    string IMEI, 
                    int ConnectionStatusID, 
                    int SiteID, 
                    bool AllConnection, 
                    string sTarrifName, 
                    string sNote, 
                    System.DateTime dtDisconnecteDateFrom, 
                    System.DateTime dtDisconnectedDateTo, 
                    string sDealerName, 
                    string sCustomerName, 
                    string sPostCode, 
                    int EmployeeID, 
                    int iConStatusID, 
                    System.DateTime dtRenivalDateFrom, 
                    System.DateTime dtRenivalDateTo, 
                    string DealerCode) {
            // Twenty-two values in declaration order. ConnectionStatusID and iConStatusID are
            // separate elements in different positions. Three DateTime pairs go out as ranges;
            // DateTime cannot be null, so every pair always sends a value.
            object[] results = this.Invoke("ConnectionViewSearchWithEmployee", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        SaleOrderReferance,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        sDealerName,
                        sCustomerName,
                        sPostCode,
                        EmployeeID,
                        iConStatusID,
                        dtRenivalDateFrom,
                        dtRenivalDateTo,
                        DealerCode});
            // Null in results[0] gives null here, as with the other DataSet calls.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// AllConnection is a bool and is serialized as an XML boolean, unlike the int-typed
        /// b-prefixed flags of the reconciliation operations.
        /// </summary>
        public void ConnectionViewSearchWithEmployeeAsync(
                    int ServiceProviderID, 
                    System.DateTime DateFrom, 
                    System.DateTime DateTo, 
                    string ConnectionReference, 
                    string SaleOrderReferance, 
                    string PhoneNumber, 
                    string IMEI, 
                    int ConnectionStatusID, 
                    int SiteID, 
                    bool AllConnection, 
                    string sTarrifName, 
                    string sNote, 
                    System.DateTime dtDisconnecteDateFrom, 
                    System.DateTime dtDisconnectedDateTo, 
                    string sDealerName, 
                    string sCustomerName, 
                    string sPostCode, 
                    int EmployeeID, 
                    int iConStatusID, 
                    System.DateTime dtRenivalDateFrom, 
                    System.DateTime dtRenivalDateTo, 
                    string DealerCode) {
            // Arguments are passed by position. Several neighbours share a type, such as the three
            // DateTime pairs and the string filters, so a parameter inserted in one overload but
            // not the other could shift values silently.
            this.ConnectionViewSearchWithEmployeeAsync(
                    ServiceProviderID, 
                    DateFrom, 
                    DateTo, 
                    ConnectionReference, 
                    SaleOrderReferance, 
                    PhoneNumber, 
                    IMEI, 
                    ConnectionStatusID, 
                    SiteID, 
                    AllConnection, 
                    sTarrifName, 
                    sNote, 
                    dtDisconnecteDateFrom, 
                    dtDisconnectedDateTo, 
                    sDealerName, 
                    sCustomerName, 
                    sPostCode, 
                    EmployeeID, 
                    iConStatusID, 
                    dtRenivalDateFrom, 
                    dtRenivalDateTo, 
                    DealerCode, 
                    null);
        }
        
        /// <summary>
        /// The SoapHeader attribute is on the blocking method, and InvokeAsync works from that
        /// method's metadata, so the async call sends the header too.
        /// </summary>
        public void ConnectionViewSearchWithEmployeeAsync(
                    int ServiceProviderID, 
                    System.DateTime DateFrom, 
                    System.DateTime DateTo, 
                    string ConnectionReference, 
                    string SaleOrderReferance, 
                    string PhoneNumber, 
                    string IMEI, 
                    int ConnectionStatusID, 
                    int SiteID, 
                    bool AllConnection, 
                    string sTarrifName, 
                    string sNote, 
                    System.DateTime dtDisconnecteDateFrom, 
                    System.DateTime dtDisconnectedDateTo, 
                    string sDealerName, 
                    string sCustomerName, 
                    string sPostCode, 
                    int EmployeeID, 
                    int iConStatusID, 
                    System.DateTime dtRenivalDateFrom, 
                    System.DateTime dtRenivalDateTo, 
                    string DealerCode, 
                    object userState) {
            // The callback is created on the first async ConnectionViewSearchWithEmployee call and
            // reused afterwards.
            if ((this.ConnectionViewSearchWithEmployeeOperationCompleted == null)) {
                // The callback is bound to this instance, so the completion reaches the handler
                // field of this proxy.
                this.ConnectionViewSearchWithEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionViewSearchWithEmployeeOperationCompleted);
            }
            // Same twenty-two values and order as the blocking call; a parameter added to one must
            // be added to the other at the same position.
            this.InvokeAsync("ConnectionViewSearchWithEmployee", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        SaleOrderReferance,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        sDealerName,
                        sCustomerName,
                        sPostCode,
                        EmployeeID,
                        iConStatusID,
                        dtRenivalDateFrom,
                        dtRenivalDateTo,
                        DealerCode}, this.ConnectionViewSearchWithEmployeeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of ConnectionViewSearchWithEmployeeAsync, whether it succeeded,
        /// failed or was cancelled.
        /// </summary>
        private void OnConnectionViewSearchWithEmployeeOperationCompleted(object arg) {
            if ((this.connectionViewSearchWithEmployeeCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // The DataSet stays inside Results, unread and uncast by this method.
                this.connectionViewSearchWithEmployeeCompletedHandler(this, new ConnectionViewSearchWithEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same six parameters as BackorderProductsList, but returns the list as base64
        /// bytes rather than a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SuspendedConnectionListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SuspendedConnectionListByte(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode)
        {
            // Six values in declaration order; ChannelID is the only non-string.
            object[] results = this.Invoke("SuspendedConnectionListByte", new object[] {
                        SaleOrderRef,
                        Customer,
                        ChannelID,
                        PhoneNo,
                        ConnectionReferance,
                        strDealerCode});
            // A null response element gives null here, which is distinct from an empty array. The
            // bytes are not interpreted.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Six-argument form; forwards with a null userState.
        /// </summary>
        public void SuspendedConnectionListByteAsync(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode) {
            this.SuspendedConnectionListByteAsync(SaleOrderRef, Customer, ChannelID, PhoneNo, ConnectionReferance, strDealerCode, null);
        }
        
        /// <summary>
        /// Customer, PhoneNo and ConnectionReferance are adjacent strings, so the compiler would
        /// not catch a change in their order.
        /// </summary>
        public void SuspendedConnectionListByteAsync(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode, object userState)
        {
            // Null means no async call of this operation has run yet on this proxy.
            if ((this.SuspendedConnectionListByteOperationCompleted == null))
            {
                // The delegate is created once and reused by every later
                // SuspendedConnectionListByteAsync call.
                this.SuspendedConnectionListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSuspendedConnectionListByteOperationCompleted);
            }
            // Order must match the blocking method's parameters, since InvokeAsync serializes
            // against that signature.
            this.InvokeAsync("SuspendedConnectionListByte", new object[] {
                        SaleOrderRef,
                        Customer,
                        ChannelID,
                        PhoneNo,
                        ConnectionReferance,
                        strDealerCode}, this.SuspendedConnectionListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of SuspendedConnectionListByteAsync.
        /// </summary>
        private void OnSuspendedConnectionListByteOperationCompleted(object arg) {
            if ((this.suspendedConnectionListByteCompletedHandler != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // The typed args get a Results array whose first element is the decoded byte
                // array, or null.
                this.suspendedConnectionListByteCompletedHandler(this, new SuspendedConnectionListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same six parameters, in the same order, as SuspendedConnectionListByte.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BackorderProductsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BackorderProductsList(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode) {
            // Array order follows the signature: SaleOrderRef first, strDealerCode last.
            object[] results = this.Invoke("BackorderProductsList", new object[] {
                        SaleOrderRef,
                        Customer,
                        ChannelID,
                        PhoneNo,
                        ConnectionReferance,
                        strDealerCode});
            // A null response gives null here rather than an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking form of BackorderProductsList. The result is reported through the userState
        /// overload's completion path, not returned.
        /// </summary>
        public void BackorderProductsListAsync(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode) {
            // With no userState, null is passed on.
            this.BackorderProductsListAsync(SaleOrderRef, Customer, ChannelID, PhoneNo, ConnectionReferance, strDealerCode, null);
        }
    }
}
