/*
 * Client-side SOAP calls for handset and tariff matrices, price, commission and cash-back lists,
 * service-provider lists, and sale order checks and searches, built on the SoapHttpClientProtocol
 * base. Each operation has a blocking method that passes its arguments to Invoke and casts the
 * first result, plus an Async pair whose short overload forwards a null userState to the long one.
 * The long overload creates a SendOrPostCallback on first use, keeps it in a field and hands the
 * arguments to InvokeAsync. When the call ends, the matching On…OperationCompleted method wraps
 * the base class's InvokeCompletedEventArgs in a typed args object and passes it to a private
 * handler field, if one is set.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion callback for SaleHandsetTariffMatrixListAsync, created on the first async
        /// call and reused by later ones. It stays null until then, which is what the null check in
        /// the Async method tests for. The fields below follow the same pattern, one per operation.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleHandsetTariffMatrixListOperationCompleted;
        
        /// <summary>
        /// Same reuse as above, for SaleHandsetTariffMatrixByteListAsync; it targets
        /// OnSaleHandsetTariffMatrixByteListOperationCompleted once set.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleHandsetTariffMatrixByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleHandsetTariffMatrixByteListWithSupplierOperationCompleted;
        
        /// <summary>
        /// Callback used by HandsetTariffPriceCommissionCashBackListAsync; it is separate from the
        /// Retail variant's field, so the two operations never share a completion path.
        /// </summary>
        private System.Threading.SendOrPostCallback HandsetTariffPriceCommissionCashBackListOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffPriceCommissionCashBackListRetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleHandsetTariffServiceProviderListOperationCompleted;
        
        /// <summary>
        /// Callback used by CheckSaleOrderAvailabilityAsync, kept per instance like the others, so
        /// each proxy instance builds its own callbacks.
        /// </summary>
        private System.Threading.SendOrPostCallback CheckSaleOrderAvailabilityOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchAltOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchRetailOperationCompleted;
        
        /// <summary>
        /// Receiver for finished SaleHandsetTariffMatrixList calls. It is a plain private delegate
        /// field, not a public event, and the On…OperationCompleted method checks it for null
        /// before it calls it. The handler fields below work the same way for their own operations.
        /// </summary>
        private SaleHandsetTariffMatrixListCompletedEventHandler saleHandsetTariffMatrixListCompletedHandler;
        
        private SaleHandsetTariffMatrixByteListCompletedEventHandler saleHandsetTariffMatrixByteListCompletedHandler;
        
        private SaleHandsetTariffMatrixByteListWithSupplierCompletedEventHandler saleHandsetTariffMatrixByteListWithSupplierCompletedHandler;
        
        private HandsetTariffPriceCommissionCashBackListCompletedEventHandler handsetTariffPriceCommissionCashBackListCompletedHandler;
        
        private HandsetTariffPriceCommissionCashBackListRetailCompletedEventHandler handsetTariffPriceCommissionCashBackListRetailCompletedHandler;
        
        /// <summary>
        /// Receiver for SaleHandsetTariffServiceProviderList results; while null, finished async
        /// calls of that operation are dropped without notice.
        /// </summary>
        private SaleHandsetTariffServiceProviderListCompletedEventHandler saleHandsetTariffServiceProviderListCompletedHandler;
        
        private CheckSaleOrderAvailabilityCompletedEventHandler checkSaleOrderAvailabilityCompletedHandler;
        
        private SaleOrderSearchCompletedEventHandler saleOrderSearchCompletedHandler;
        
        private SaleOrderSearchAltCompletedEventHandler saleOrderSearchAltCompletedHandler;
        
        /// <summary>
        /// Receiver for SaleOrderSearchRetail results; OnSaleOrderSearchRetailOperationCompleted
        /// reads it at the moment the call finishes, so a handler set after the call starts still
        /// gets the result.
        /// </summary>
        private SaleOrderSearchRetailCompletedEventHandler saleOrderSearchRetailCompletedHandler;
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixListAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission) {
            // Passing null as userState lets the base class track the call without a
            // caller-supplied token, so the caller cannot name this call in a later CancelAsync.
            this.SaleHandsetTariffMatrixListAsync(CountryID, SiteID, NetworkID, ServiceProviderID, ConnectionTypeID, BusinessTypeID, ManufactureID, bDisplayGP, sCurrencySymbol, strDealerCode, bAllowNonSaleStaffCommission, null);
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixListAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission, object userState) {
            // The callback is built only once per proxy instance; later calls reuse the delegate
            // stored here rather than making a new one.
            if ((this.SaleHandsetTariffMatrixListOperationCompleted == null)) {
                this.SaleHandsetTariffMatrixListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleHandsetTariffMatrixListOperationCompleted);
            }
            // The operation name must match the name of the proxy method that carries its SOAP
            // attributes, and the array must list the arguments in the order of that method's
            // parameters. InvokeAsync sends the request in the background and later calls the
            // callback with an InvokeCompletedEventArgs through the synchronization context that
            // was current at this call, for example a UI thread.
            this.InvokeAsync("SaleHandsetTariffMatrixList", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission}, this.SaleHandsetTariffMatrixListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the async call has finished, whether it succeeded, failed or was cancelled.
        /// The base class hands it an object that is always an InvokeCompletedEventArgs here, so
        /// the cast below holds.
        /// </summary>
        private void OnSaleHandsetTariffMatrixListOperationCompleted(object arg) {
            // With no handler set, the result, any error and the user state are all discarded.
            if ((this.saleHandsetTariffMatrixListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw results array, the error, the cancel flag and the caller's userState are
                // copied into the typed args. On a SOAP fault or network failure, Results carries
                // no usable value and Error holds the exception, so handlers should check Error
                // before they read the result.
                this.saleHandsetTariffMatrixListCompletedHandler(this, new SaleHandsetTariffMatrixListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleHandsetTariffMatrixByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleHandsetTariffMatrixByteList(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission) {
            // Blocks until the server replies. Invoke finds this method's SoapDocumentMethod
            // attribute by the name given, writes the eleven arguments as child elements of a
            // wrapper element named after the operation (Wrapped, Literal), and throws on a SOAP
            // fault instead of returning.
            object[] results = this.Invoke("SaleHandsetTariffMatrixByteList", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission});
            // Index 0 holds the method's return value. The base64Binary return attribute means the
            // bytes travel as base64 text and are decoded here, so a 3-byte payload arrives as 4
            // characters and comes back as a 3-element array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixByteListAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission) {
            // Forwards with a null userState; arguments pass through unchanged in the same order.
            this.SaleHandsetTariffMatrixByteListAsync(CountryID, SiteID, NetworkID, ServiceProviderID, ConnectionTypeID, BusinessTypeID, ManufactureID, bDisplayGP, sCurrencySymbol, strDealerCode, bAllowNonSaleStaffCommission, null);
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixByteListAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission, object userState) {
            // The callback for the byte-array variant of the matrix call is set up once and kept
            // for reuse.
            if ((this.SaleHandsetTariffMatrixByteListOperationCompleted == null)) {
                this.SaleHandsetTariffMatrixByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleHandsetTariffMatrixByteListOperationCompleted);
            }
            // Argument order here must match the order in the blocking
            // SaleHandsetTariffMatrixByteList, because the base class pairs array entries with
            // that method's parameters by position.
            this.InvokeAsync("SaleHandsetTariffMatrixByteList", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission}, this.SaleHandsetTariffMatrixByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the byte-array matrix call; the typed args it builds carry the raw
        /// results, not the decoded byte array itself.
        /// </summary>
        private void OnSaleHandsetTariffMatrixByteListOperationCompleted(object arg) {
            if ((this.saleHandsetTariffMatrixByteListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler runs on the context captured when the async call started, so UI code
                // in it does not need its own thread switch.
                this.saleHandsetTariffMatrixByteListCompletedHandler(this, new SaleHandsetTariffMatrixByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleHandsetTariffMatrixByteListWithSup" +
            "plier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleHandsetTariffMatrixByteListWithSupplier(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, int SupplierID, bool bAllowNonSaleStaffCommission) {
            // Same as the byte-list call but with SupplierID as the eleventh element, just before
            // bAllowNonSaleStaffCommission. Placing it elsewhere would send the values under the
            // wrong element names.
            object[] results = this.Invoke("SaleHandsetTariffMatrixByteListWithSupplier", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        SupplierID,
                        bAllowNonSaleStaffCommission});
            // The base64 text of the response is decoded back into bytes before it is returned.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixByteListWithSupplierAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, int SupplierID, bool bAllowNonSaleStaffCommission) {
            // Forwards all twelve arguments and a null userState to the full overload.
            this.SaleHandsetTariffMatrixByteListWithSupplierAsync(CountryID, SiteID, NetworkID, ServiceProviderID, ConnectionTypeID, BusinessTypeID, ManufactureID, bDisplayGP, sCurrencySymbol, strDealerCode, SupplierID, bAllowNonSaleStaffCommission, null);
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixByteListWithSupplierAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, int SupplierID, bool bAllowNonSaleStaffCommission, object userState) {
            // Lazily creates the callback for the supplier-aware matrix call.
            if ((this.SaleHandsetTariffMatrixByteListWithSupplierOperationCompleted == null)) {
                this.SaleHandsetTariffMatrixByteListWithSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleHandsetTariffMatrixByteListWithSupplierOperationCompleted);
            }
            // Twelve arguments go out in parameter order of the blocking method, with SupplierID
            // in eleventh place.
            this.InvokeAsync("SaleHandsetTariffMatrixByteListWithSupplier", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        SupplierID,
                        bAllowNonSaleStaffCommission}, this.SaleHandsetTariffMatrixByteListWithSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome of the supplier-aware call for its handler; it does nothing if the
        /// handler is null.
        /// </summary>
        private void OnSaleHandsetTariffMatrixByteListWithSupplierOperationCompleted(object arg) {
            if ((this.saleHandsetTariffMatrixByteListWithSupplierCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.saleHandsetTariffMatrixByteListWithSupplierCompletedHandler(this, new SaleHandsetTariffMatrixByteListWithSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffPriceCommissionCashBackLis" +
            "t", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffPriceCommissionCashBackList(int SiteID, int iHandsetID, int iTariffID, int iSupplierID, string strDealerCode) {
            // Five arguments; strDealerCode goes last, as in the other operations in this file
            // that take it.
            object[] results = this.Invoke("HandsetTariffPriceCommissionCashBackList", new object[] {
                        SiteID,
                        iHandsetID,
                        iTariffID,
                        iSupplierID,
                        strDealerCode});
            // The response is read into a DataSet, so the caller gets tables and rows rather than
            // raw XML. A SOAP fault throws before this line is reached.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffPriceCommissionCashBackListAsync(int SiteID, int iHandsetID, int iTariffID, int iSupplierID, string strDealerCode) {
            // Short form without userState; it calls the overload below.
            this.HandsetTariffPriceCommissionCashBackListAsync(SiteID, iHandsetID, iTariffID, iSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffPriceCommissionCashBackListAsync(int SiteID, int iHandsetID, int iTariffID, int iSupplierID, string strDealerCode, object userState) {
            // Callback for the non-retail price, commission and cash-back list, built on first
            // use.
            if ((this.HandsetTariffPriceCommissionCashBackListOperationCompleted == null)) {
                this.HandsetTariffPriceCommissionCashBackListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffPriceCommissionCashBackListOperationCompleted);
            }
            // Hands the five arguments to InvokeAsync; the completion arrives later through
            // OnHandsetTariffPriceCommissionCashBackListOperationCompleted.
            this.InvokeAsync("HandsetTariffPriceCommissionCashBackList", new object[] {
                        SiteID,
                        iHandsetID,
                        iTariffID,
                        iSupplierID,
                        strDealerCode}, this.HandsetTariffPriceCommissionCashBackListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the finished price, commission and cash-back call into typed event args for its
        /// handler.
        /// </summary>
        private void OnHandsetTariffPriceCommissionCashBackListOperationCompleted(object arg) {
            if ((this.handsetTariffPriceCommissionCashBackListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffPriceCommissionCashBackListCompletedHandler(this, new HandsetTariffPriceCommissionCashBackListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffPriceCommissionCashBackLis" +
            "tRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffPriceCommissionCashBackListRetail(int SiteID, int iHandsetID, int iTariffID, int iSupplierID, int iItemSupplierID, bool bIsContract, string strDealerCode) {
            // Compared with the non-retail list, this call adds iItemSupplierID and the
            // bIsContract flag, placed between iSupplierID and strDealerCode.
            object[] results = this.Invoke("HandsetTariffPriceCommissionCashBackListRetail", new object[] {
                        SiteID,
                        iHandsetID,
                        iTariffID,
                        iSupplierID,
                        iItemSupplierID,
                        bIsContract,
                        strDealerCode});
            // Returns the first result as a DataSet; a reply that isn't a DataSet would fail at
            // this cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffPriceCommissionCashBackListRetailAsync(int SiteID, int iHandsetID, int iTariffID, int iSupplierID, int iItemSupplierID, bool bIsContract, string strDealerCode) {
            // Passes a null userState on to the eight-parameter overload.
            this.HandsetTariffPriceCommissionCashBackListRetailAsync(SiteID, iHandsetID, iTariffID, iSupplierID, iItemSupplierID, bIsContract, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffPriceCommissionCashBackListRetailAsync(int SiteID, int iHandsetID, int iTariffID, int iSupplierID, int iItemSupplierID, bool bIsContract, string strDealerCode, object userState) {
            // Creates the retail list callback once per proxy instance.
            if ((this.HandsetTariffPriceCommissionCashBackListRetailOperationCompleted == null)) {
                this.HandsetTariffPriceCommissionCashBackListRetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffPriceCommissionCashBackListRetailOperationCompleted);
            }
            // Seven values in the same order as the blocking retail method; bIsContract is sent as
            // an XML boolean.
            this.InvokeAsync("HandsetTariffPriceCommissionCashBackListRetail", new object[] {
                        SiteID,
                        iHandsetID,
                        iTariffID,
                        iSupplierID,
                        iItemSupplierID,
                        bIsContract,
                        strDealerCode}, this.HandsetTariffPriceCommissionCashBackListRetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the retail list; if no handler is set, the outcome is dropped.
        /// </summary>
        private void OnHandsetTariffPriceCommissionCashBackListRetailOperationCompleted(object arg) {
            if ((this.handsetTariffPriceCommissionCashBackListRetailCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffPriceCommissionCashBackListRetailCompletedHandler(this, new HandsetTariffPriceCommissionCashBackListRetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleHandsetTariffServiceProviderList" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleHandsetTariffServiceProviderList(int NetworkID, int HandsetID, int TariffID, int SiteID, string strDealerCode) {
            // The argument order here is NetworkID, HandsetID, TariffID, SiteID, unlike the matrix
            // calls, which start with CountryID and SiteID; the array must follow this method's
            // own parameter order.
            object[] results = this.Invoke("SaleHandsetTariffServiceProviderList", new object[] {
                        NetworkID,
                        HandsetID,
                        TariffID,
                        SiteID,
                        strDealerCode});
            // The first result cast to a DataSet is the method's return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleHandsetTariffServiceProviderListAsync(int NetworkID, int HandsetID, int TariffID, int SiteID, string strDealerCode) {
            // Short form that supplies a null userState.
            this.SaleHandsetTariffServiceProviderListAsync(NetworkID, HandsetID, TariffID, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleHandsetTariffServiceProviderListAsync(int NetworkID, int HandsetID, int TariffID, int SiteID, string strDealerCode, object userState) {
            // Sets up the service-provider list callback on first use.
            if ((this.SaleHandsetTariffServiceProviderListOperationCompleted == null)) {
                this.SaleHandsetTariffServiceProviderListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleHandsetTariffServiceProviderListOperationCompleted);
            }
            // Sends the same five values as the blocking method, in the same order.
            this.InvokeAsync("SaleHandsetTariffServiceProviderList", new object[] {
                        NetworkID,
                        HandsetID,
                        TariffID,
                        SiteID,
                        strDealerCode}, this.SaleHandsetTariffServiceProviderListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the finished service-provider call's results, error, cancel flag and user state
        /// for its handler.
        /// </summary>
        private void OnSaleHandsetTariffServiceProviderListOperationCompleted(object arg) {
            if ((this.saleHandsetTariffServiceProviderListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.saleHandsetTariffServiceProviderListCompletedHandler(this, new SaleHandsetTariffServiceProviderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckSaleOrderAvailability", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CheckSaleOrderAvailability(int SaleOrderID, string CustomerOrderReferenece, int CustomerID, string strDealerCode) {
            // Sends the order ID, the reference string, the customer ID and the dealer code; a
            // null string is written as an empty or omitted element by the XML serializer instead
            // of causing an error here.
            object[] results = this.Invoke("CheckSaleOrderAvailability", new object[] {
                        SaleOrderID,
                        CustomerOrderReferenece,
                        CustomerID,
                        strDealerCode});
            // The DataSet returned by CheckSaleOrderAvailability is passed to the caller as is.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CheckSaleOrderAvailabilityAsync(int SaleOrderID, string CustomerOrderReferenece, int CustomerID, string strDealerCode) {
            // Forwards to the overload that takes userState, passing null.
            this.CheckSaleOrderAvailabilityAsync(SaleOrderID, CustomerOrderReferenece, CustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CheckSaleOrderAvailabilityAsync(int SaleOrderID, string CustomerOrderReferenece, int CustomerID, string strDealerCode, object userState) {
            // Creates the availability-check callback once and reuses it after that.
            if ((this.CheckSaleOrderAvailabilityOperationCompleted == null)) {
                this.CheckSaleOrderAvailabilityOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckSaleOrderAvailabilityOperationCompleted);
            }
            // Four arguments in the blocking method's order go to InvokeAsync along with the
            // stored callback.
            this.InvokeAsync("CheckSaleOrderAvailability", new object[] {
                        SaleOrderID,
                        CustomerOrderReferenece,
                        CustomerID,
                        strDealerCode}, this.CheckSaleOrderAvailabilityOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the availability check; the cast works because InvokeAsync always passes
        /// an InvokeCompletedEventArgs.
        /// </summary>
        private void OnCheckSaleOrderAvailabilityOperationCompleted(object arg) {
            if ((this.checkSaleOrderAvailabilityCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.checkSaleOrderAvailabilityCompletedHandler(this, new CheckSaleOrderAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearch(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, string strDealerCode) {
            // Twelve search values are sent. The two DateTime values travel as XML dateTime text
            // and cannot be null, so a caller who wants no date limit must still pass some date.
            object[] results = this.Invoke("SaleOrderSearch", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        strDealerCode});
            // The search result comes back as a DataSet built from the XML in the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, string strDealerCode) {
            // Forwards every search criterion with a null userState.
            this.SaleOrderSearchAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, string strDealerCode, object userState) {
            // Sale order search callback, created on first use.
            if ((this.SaleOrderSearchOperationCompleted == null)) {
                this.SaleOrderSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchOperationCompleted);
            }
            // The order of these values must match SaleOrderSearch's parameters exactly, because
            // values are matched by position, not by name.
            this.InvokeAsync("SaleOrderSearch", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        strDealerCode}, this.SaleOrderSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the sale order search outcome to its handler, if one is set.
        /// </summary>
        private void OnSaleOrderSearchOperationCompleted(object arg) {
            if ((this.saleOrderSearchCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.saleOrderSearchCompletedHandler(this, new SaleOrderSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchAlt", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchAlt(string sSaleOrderRef, string sSupplierOrderNo, string sProductCode, string strDealerCode) {
            // The shorter search sends only three reference-style strings and the dealer code,
            // with no site, status or date filters.
            object[] results = this.Invoke("SaleOrderSearchAlt", new object[] {
                        sSaleOrderRef,
                        sSupplierOrderNo,
                        sProductCode,
                        strDealerCode});
            // The reply is cast to a DataSet and returned.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchAltAsync(string sSaleOrderRef, string sSupplierOrderNo, string sProductCode, string strDealerCode) {
            // Supplies null as the userState for the overload below.
            this.SaleOrderSearchAltAsync(sSaleOrderRef, sSupplierOrderNo, sProductCode, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchAltAsync(string sSaleOrderRef, string sSupplierOrderNo, string sProductCode, string strDealerCode, object userState) {
            // The short search's callback is built once and stored.
            if ((this.SaleOrderSearchAltOperationCompleted == null)) {
                this.SaleOrderSearchAltOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchAltOperationCompleted);
            }
            // Passes the four strings in declared order with the stored callback.
            this.InvokeAsync("SaleOrderSearchAlt", new object[] {
                        sSaleOrderRef,
                        sSupplierOrderNo,
                        sProductCode,
                        strDealerCode}, this.SaleOrderSearchAltOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the short search; nothing happens when its handler field is null.
        /// </summary>
        private void OnSaleOrderSearchAltOperationCompleted(object arg) {
            if ((this.saleOrderSearchAltCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.saleOrderSearchAltCompletedHandler(this, new SaleOrderSearchAltCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchRetail(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, string strDealerCode) {
            // Same criteria as SaleOrderSearch with iChannelID added between Mobile and
            // strDealerCode, thirteen values in all.
            object[] results = this.Invoke("SaleOrderSearchRetail", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        iChannelID,
                        strDealerCode});
            // The first response element, read as a DataSet, is returned.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchRetailAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, string strDealerCode) {
            // Forwards all thirteen criteria and a null userState.
            this.SaleOrderSearchRetailAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, iChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchRetailAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, string strDealerCode, object userState) {
            // Creates the retail search callback on first use.
            if ((this.SaleOrderSearchRetailOperationCompleted == null)) {
                this.SaleOrderSearchRetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchRetailOperationCompleted);
            }
            // Thirteen values in parameter order; iChannelID must stay twelfth so it is sent under
            // the right element name.
            this.InvokeAsync("SaleOrderSearchRetail", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        iChannelID,
                        strDealerCode}, this.SaleOrderSearchRetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the retail search outcome and calls its handler if one is set.
        /// </summary>
        private void OnSaleOrderSearchRetailOperationCompleted(object arg) {
            if ((this.saleOrderSearchRetailCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.saleOrderSearchRetailCompletedHandler(this, new SaleOrderSearchRetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForManager(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, string DealerCode) {
            // A filter-only search with no free-text criteria: site, status, channel and employee
            // IDs plus the dealer code.
            object[] results = this.Invoke("SaleOrderSearchForManager", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        DealerCode});
            // The DataSet from the reply is returned to the caller without further processing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, string DealerCode) {
            // Calls the overload that takes a userState, passing null, so the call cannot be named
            // in a later CancelAsync.
            this.SaleOrderSearchForManagerAsync(iSiteID, iOrderStatusID, ChannelID, EmployeeID, DealerCode, null);
        }
    }
}
