/*
 * Client-side proxy calls to a SOAP web service for delivery methods, couriers, managers and
 * deals, all running through the base class's Invoke and InvokeAsync. Each operation has a
 * blocking method that sends its arguments as an object array in parameter order and casts element
 * 0 of the reply to a DataSet, a byte array or an object array. Each operation also has async
 * overloads: the shorter one forwards a null userState to the longer one, which creates its
 * SendOrPostCallback field on first use and starts InvokeAsync. When the request finishes, the
 * matching On…OperationCompleted handler wraps the base InvokeCompletedEventArgs in an
 * operation-specific args object and raises that operation's event, but only if someone has
 * subscribed. The state shared across calls is each operation's callback field and event on this
 * partial class, so handlers must be attached before an async call is started.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        #region voidVolumeBonusGroupProductCategorySearchAsync
        /// <summary>
        /// The completion delegate is created on first use and then reused by every later async
        /// call of this operation. userState tells overlapping calls apart: concurrent calls need
        /// distinct state objects, and a state already in flight is rejected by InvokeAsync.
        /// </summary>
        public void VolumeBonusGroupProductCategorySearchAsync(int NetworkID, string ConnectionTypeIDs, int BonusBandID, int ServiceProviderID, int bPrepay, string BusinessTypeIDs, bool bNewVolumeBonusGroup, int VolumeBonusGroupID, string strDealerCode, object userState) {
            // The null test is not locked, so two threads making their first call at the same time
            // may each build a delegate. Both delegates point at the same handler, so the result
            // is routed the same way either way.
            if ((this.VolumeBonusGroupProductCategorySearchOperationCompleted == null)) {
                // The delegate is bound to this proxy instance, so the result comes back through
                // this instance's event and not through another proxy's.
                this.VolumeBonusGroupProductCategorySearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVolumeBonusGroupProductCategorySearchOperationCompleted);
            }
            // The operation string must equal the name of a proxy method on this class that
            // carries the SOAP attribute. The client looks up the request layout by that name, and
            // the nine values are matched to it by position.
            this.InvokeAsync("VolumeBonusGroupProductCategorySearch", new object[] {
                        NetworkID,
                        ConnectionTypeIDs,
                        BonusBandID,
                        ServiceProviderID,
                        bPrepay,
                        BusinessTypeIDs,
                        bNewVolumeBonusGroup,
                        VolumeBonusGroupID,
                        strDealerCode}, this.VolumeBonusGroupProductCategorySearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the synchronization context that was current when the async call started, so UI
        /// handlers can touch controls directly. If nobody is subscribed, the result and any error
        /// are dropped without notice.
        /// </summary>
        private void OnVolumeBonusGroupProductCategorySearchOperationCompleted(object arg) {
            // A handler attached after the reply has already been delivered will not see it, so
            // subscribe before starting the call.
            if ((this.VolumeBonusGroupProductCategorySearchCompleted != null)) {
                // This cast depends on InvokeAsync always handing its callback an
                // InvokeCompletedEventArgs, which is how the base protocol reports a finished
                // call.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Server faults and transport errors arrive here in Error rather than being
                // thrown. Read Result only after checking Error and Cancelled.
                this.VolumeBonusGroupProductCategorySearchCompleted(this, new VolumeBonusGroupProductCategorySearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliveryProductDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliveryProductDetails(int DeliveryMethodID, int SiteID, int PriceTypeID, string strDealerCode) {
            // Blocking call that stops the calling thread until the reply arrives. SOAP faults are
            // thrown as exceptions here instead of being returned.
            object[] results = this.Invoke("DeliveryProductDetails", new object[] {
                        DeliveryMethodID,
                        SiteID,
                        PriceTypeID,
                        strDealerCode});
            // Element 0 of the results array is the return value; a wrapped literal reply carries
            // no out parameters for this operation.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidDeliveryProductDetailsAsync
        /// <summary>
        /// Forwards with a null userState. Only one such call may be outstanding at a time, because
        /// a second null state collides with the first.
        /// </summary>
        public void DeliveryProductDetailsAsync(int DeliveryMethodID, int SiteID, int PriceTypeID, string strDealerCode) {
            this.DeliveryProductDetailsAsync(DeliveryMethodID, SiteID, PriceTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same pattern as every other async operation in this class: a lazily created callback,
        /// InvokeAsync, and the outcome delivered through the matching Completed event.
        /// </summary>
        public void DeliveryProductDetailsAsync(int DeliveryMethodID, int SiteID, int PriceTypeID, string strDealerCode, object userState) {
            // This check uses its own field, separate from the search operation's field, so each
            // operation's completion goes to its own handler and its own event.
            if ((this.DeliveryProductDetailsOperationCompleted == null)) {
                this.DeliveryProductDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliveryProductDetailsOperationCompleted);
            }
            // The name ties this request to the SoapDocumentMethod attribute on
            // DeliveryProductDetails, so the synchronous and async forms send the same action,
            // namespaces and wrapped layout.
            this.InvokeAsync("DeliveryProductDetails", new object[] {
                        DeliveryMethodID,
                        SiteID,
                        PriceTypeID,
                        strDealerCode}, this.DeliveryProductDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// The base protocol calls this with the finished call's arguments. It rebuilds them as
        /// DeliveryProductDetailsCompletedEventArgs so that handlers get a type specific to this
        /// operation.
        /// </summary>
        private void OnDeliveryProductDetailsOperationCompleted(object arg) {
            if ((this.DeliveryProductDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState is passed back unchanged, so a handler that started several of these
                // calls can tell which request this reply belongs to.
                this.DeliveryProductDetailsCompleted(this, new DeliveryProductDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CourierLink", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CourierLink(int DeliveryMethodID, int ProductID, int SupplierID, string strDealerCode) {
            // This call blocks like DeliveryProductDetails. A failed call throws from this line,
            // so the cast below never runs on a failure.
            object[] results = this.Invoke("CourierLink", new object[] {
                        DeliveryMethodID,
                        ProductID,
                        SupplierID,
                        strDealerCode});
            // If the reply carries no DataSet, element 0 is null and the cast gives null instead
            // of throwing. Callers should test for null before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidCourierLinkAsync
        public void CourierLinkAsync(int DeliveryMethodID, int ProductID, int SupplierID, string strDealerCode) {
            // The four values keep their order, and the added null fills the userState slot of the
            // longer overload.
            this.CourierLinkAsync(DeliveryMethodID, ProductID, SupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// The method returns once the request is started. The DataSet reaches the caller only
        /// through CourierLinkCompleted, never as a return value.
        /// </summary>
        public void CourierLinkAsync(int DeliveryMethodID, int ProductID, int SupplierID, string strDealerCode, object userState) {
            if ((this.CourierLinkOperationCompleted == null)) {
                this.CourierLinkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCourierLinkOperationCompleted);
            }
            // This string must stay identical to the CourierLink method name. If the method is
            // renamed and the string is not, the async call can no longer find the operation.
            this.InvokeAsync("CourierLink", new object[] {
                        DeliveryMethodID,
                        ProductID,
                        SupplierID,
                        strDealerCode}, this.CourierLinkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached through CourierLinkOperationCompleted after InvokeAsync finishes, on the context
        /// that was captured when the call started.
        /// </summary>
        private void OnCourierLinkOperationCompleted(object arg) {
            if ((this.CourierLinkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed on as reported and not checked here, so a failed
                // or cancelled call still raises the event.
                this.CourierLinkCompleted(this, new CourierLinkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliveryMethodsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliveryMethodsList(int DeliveryMethodID, string strDealerCode) {
            // Only two values are sent here: DeliveryMethodID is the one id, followed by
            // strDealerCode, which every operation in this file sends last or first.
            object[] results = this.Invoke("DeliveryMethodsList", new object[] {
                        DeliveryMethodID,
                        strDealerCode});
            // Each call builds a fresh DataSet from the reply. Nothing is cached on the proxy, so
            // every call goes back to the server.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidDeliveryMethodsListAsync
        public void DeliveryMethodsListAsync(int DeliveryMethodID, string strDealerCode) {
            // The null userState picks the three-parameter overload below without changing the two
            // service values.
            this.DeliveryMethodsListAsync(DeliveryMethodID, strDealerCode, null);
        }
        
        /// <summary>
        /// Each call starts its own request, and replies come back in whatever order the server
        /// answers. Handlers should rely on userState, not on the order of calls, to match results.
        /// </summary>
        public void DeliveryMethodsListAsync(int DeliveryMethodID, string strDealerCode, object userState) {
            if ((this.DeliveryMethodsListOperationCompleted == null)) {
                this.DeliveryMethodsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliveryMethodsListOperationCompleted);
            }
            // The two values are wrapped in a fresh array on every call, so arrays from earlier
            // calls that are still in flight are not shared.
            this.InvokeAsync("DeliveryMethodsList", new object[] {
                        DeliveryMethodID,
                        strDealerCode}, this.DeliveryMethodsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Private, and reached only through the callback field set up above.
        /// </summary>
        private void OnDeliveryMethodsListOperationCompleted(object arg) {
            if ((this.DeliveryMethodsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender given to handlers is this proxy instance, which lets one handler
                // serve several proxies and still know where a reply came from.
                this.DeliveryMethodsListCompleted(this, new DeliveryMethodsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliveryMethodWithLabelPrinterList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliveryMethodWithLabelPrinterList(int DeliveryMethodID, int WorkStationID, string strDealerCode) {
            // WorkStationID is the extra value compared with DeliveryMethodsList. It sits between
            // the delivery method id and the dealer code, and must stay in that slot to match the
            // method's parameters.
            object[] results = this.Invoke("DeliveryMethodWithLabelPrinterList", new object[] {
                        DeliveryMethodID,
                        WorkStationID,
                        strDealerCode});
            // As with the other list calls, a missing DataSet in the reply comes back as null
            // rather than causing an error.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidDeliveryMethodWithLabelPrinterListAsync
        public void DeliveryMethodWithLabelPrinterListAsync(int DeliveryMethodID, int WorkStationID, string strDealerCode) {
            // Forwards its three values in the same order and adds null for userState.
            this.DeliveryMethodWithLabelPrinterListAsync(DeliveryMethodID, WorkStationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same async pattern as DeliveryMethodsListAsync, with WorkStationID added in the second
        /// position.
        /// </summary>
        public void DeliveryMethodWithLabelPrinterListAsync(int DeliveryMethodID, int WorkStationID, string strDealerCode, object userState) {
            if ((this.DeliveryMethodWithLabelPrinterListOperationCompleted == null)) {
                this.DeliveryMethodWithLabelPrinterListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliveryMethodWithLabelPrinterListOperationCompleted);
            }
            // Three values plus the callback and state. The callback field is guaranteed to be set
            // by the check just above.
            this.InvokeAsync("DeliveryMethodWithLabelPrinterList", new object[] {
                        DeliveryMethodID,
                        WorkStationID,
                        strDealerCode}, this.DeliveryMethodWithLabelPrinterListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each completed DeliveryMethodWithLabelPrinterList request, whether it
        /// succeeded, failed or was cancelled.
        /// </summary>
        private void OnDeliveryMethodWithLabelPrinterListOperationCompleted(object arg) {
            if ((this.DeliveryMethodWithLabelPrinterListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The whole Results array goes into the operation's args object, so nothing is
                // read from it at this point.
                this.DeliveryMethodWithLabelPrinterListCompleted(this, new DeliveryMethodWithLabelPrinterListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliveryMethodsListForSaleFullfiment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliveryMethodsListForSaleFullfiment(int DeliveryMethodID, int SupplierID, string strDealerCode) {
            // Takes the same shape as the label printer list, with SupplierID in the middle slot
            // instead of WorkStationID. Because both are ints, mixing up the two operations would
            // still compile.
            object[] results = this.Invoke("DeliveryMethodsListForSaleFullfiment", new object[] {
                        DeliveryMethodID,
                        SupplierID,
                        strDealerCode});
            // Element 0 is the single return value; the cast returns null if the reply held none.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidDeliveryMethodsListForSaleFullfimentAsync
        public void DeliveryMethodsListForSaleFullfimentAsync(int DeliveryMethodID, int SupplierID, string strDealerCode) {
            // The name DeliveryMethodsListForSaleFullfiment is used exactly as spelled in the
            // operation string below, and the two must stay identical.
            this.DeliveryMethodsListForSaleFullfimentAsync(DeliveryMethodID, SupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the request and returns immediately; the outcome arrives later through
        /// DeliveryMethodsListForSaleFullfimentCompleted.
        /// </summary>
        public void DeliveryMethodsListForSaleFullfimentAsync(int DeliveryMethodID, int SupplierID, string strDealerCode, object userState) {
            if ((this.DeliveryMethodsListForSaleFullfimentOperationCompleted == null)) {
                this.DeliveryMethodsListForSaleFullfimentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliveryMethodsListForSaleFullfimentOperationCompleted);
            }
            // The operation string, spelled the same way as the synchronous method, selects that
            // method's SOAP attribute for the request.
            this.InvokeAsync("DeliveryMethodsListForSaleFullfiment", new object[] {
                        DeliveryMethodID,
                        SupplierID,
                        strDealerCode}, this.DeliveryMethodsListForSaleFullfimentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler reached through DeliveryMethodsListForSaleFullfimentOperationCompleted; it does
        /// nothing when the event has no subscribers.
        /// </summary>
        private void OnDeliveryMethodsListForSaleFullfimentOperationCompleted(object arg) {
            if ((this.DeliveryMethodsListForSaleFullfimentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are all copied from the base args, with
                // nothing filtered or changed.
                this.DeliveryMethodsListForSaleFullfimentCompleted(this, new DeliveryMethodsListForSaleFullfimentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliveryMethodsSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliveryMethodsSave(System.Data.DataSet ds, string strDealerCode) {
            // The DataSet is serialized whole into the request, and the DataSet returned is a new
            // object built from the reply. Changes the server makes show up only in the returned
            // set, not in ds.
            object[] results = this.Invoke("DeliveryMethodsSave", new object[] {
                        ds,
                        strDealerCode});
            // Callers should continue with this returned set, not the one they sent.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidDeliveryMethodsSaveAsync
        public void DeliveryMethodsSaveAsync(System.Data.DataSet ds, string strDealerCode) {
            // The same DataSet reference is handed on; this overload neither copies nor checks ds.
            this.DeliveryMethodsSaveAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// ds is serialized when the request is built, so changing it afterwards does not affect
        /// this save.
        /// </summary>
        public void DeliveryMethodsSaveAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // On first use this creates the callback that will receive the save's outcome; later
            // saves reuse it.
            if ((this.DeliveryMethodsSaveOperationCompleted == null)) {
                this.DeliveryMethodsSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliveryMethodsSaveOperationCompleted);
            }
            // ds and the dealer code are the only two arguments. A null ds is passed on as is, and
            // no check is made here.
            this.InvokeAsync("DeliveryMethodsSave", new object[] {
                        ds,
                        strDealerCode}, this.DeliveryMethodsSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called when the save finishes. Any failure on the server side shows up in Error, not as
        /// an exception thrown to the caller of DeliveryMethodsSaveAsync.
        /// </summary>
        private void OnDeliveryMethodsSaveOperationCompleted(object arg) {
            if ((this.DeliveryMethodsSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet sent back by the server travels inside invokeArgs.Results. This
                // handler does not write it into the ds that was sent.
                this.DeliveryMethodsSaveCompleted(this, new DeliveryMethodsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ManagerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ManagerList(int iEmployeeID, int StockSiteID, string strDealerCode) {
            // Three values are sent in order: the employee id, the stock site id, then the dealer
            // code.
            object[] results = this.Invoke("ManagerList", new object[] {
                        iEmployeeID,
                        StockSiteID,
                        strDealerCode});
            // The cast fails only if element 0 holds something other than a DataSet; a null
            // element passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidManagerListAsync
        public void ManagerListAsync(int iEmployeeID, int StockSiteID, string strDealerCode) {
            // Adds null as userState to the four-argument overload and forwards the same three
            // values.
            this.ManagerListAsync(iEmployeeID, StockSiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// Follows the same pattern as the delivery operations: a lazily created callback,
        /// InvokeAsync, and the ManagerListCompleted event.
        /// </summary>
        public void ManagerListAsync(int iEmployeeID, int StockSiteID, string strDealerCode, object userState) {
            if ((this.ManagerListOperationCompleted == null)) {
                this.ManagerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnManagerListOperationCompleted);
            }
            // The array order must match ManagerList, because both calls share that method's
            // parameter layout.
            this.InvokeAsync("ManagerList", new object[] {
                        iEmployeeID,
                        StockSiteID,
                        strDealerCode}, this.ManagerListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached only through ManagerListOperationCompleted once the async call has ended.
        /// </summary>
        private void OnManagerListOperationCompleted(object arg) {
            if ((this.ManagerListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event is raised with this proxy as sender and args built from the base
                // completion data.
                this.ManagerListCompleted(this, new ManagerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ManagerListForEffectedStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ManagerListForEffectedStatus(int iEmployeeID, int StockSiteID, int iCompanyDepartmentFunctionID, string strDealerCode) {
            // Four values: the same three inputs as ManagerList, with the department function id
            // placed third, before the dealer code.
            object[] results = this.Invoke("ManagerListForEffectedStatus", new object[] {
                        iEmployeeID,
                        StockSiteID,
                        iCompanyDepartmentFunctionID,
                        strDealerCode});
            // Returns the DataSet from element 0, or null if the reply carried none.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidManagerListForEffectedStatusAsync
        public void ManagerListForEffectedStatusAsync(int iEmployeeID, int StockSiteID, int iCompanyDepartmentFunctionID, string strDealerCode) {
            // Forwards all four values unchanged, with null as userState.
            this.ManagerListForEffectedStatusAsync(iEmployeeID, StockSiteID, iCompanyDepartmentFunctionID, strDealerCode, null);
        }
        
        /// <summary>
        /// This operation has its own callback field and event, so its completions never reach
        /// ManagerListCompleted.
        /// </summary>
        public void ManagerListForEffectedStatusAsync(int iEmployeeID, int StockSiteID, int iCompanyDepartmentFunctionID, string strDealerCode, object userState) {
            if ((this.ManagerListForEffectedStatusOperationCompleted == null)) {
                this.ManagerListForEffectedStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnManagerListForEffectedStatusOperationCompleted);
            }
            // The operation string matches ManagerListForEffectedStatus exactly, and the values
            // are sent in the order that method declares.
            this.InvokeAsync("ManagerListForEffectedStatus", new object[] {
                        iEmployeeID,
                        StockSiteID,
                        iCompanyDepartmentFunctionID,
                        strDealerCode}, this.ManagerListForEffectedStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called for each finished ManagerListForEffectedStatus request, including ones that
        /// failed or were cancelled.
        /// </summary>
        private void OnManagerListForEffectedStatusOperationCompleted(object arg) {
            if ((this.ManagerListForEffectedStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args are wrapped as ManagerListForEffectedStatusCompletedEventArgs; the base
                // args are not passed through directly.
                this.ManagerListForEffectedStatusCompleted(this, new ManagerListForEffectedStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ManagerLookUpList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ManagerLookUpList(string strDealerCode) {
            // Only the dealer code is sent. The base64Binary data type on the return value means
            // the reply carries the bytes as base64 text, which the XML serializer decodes back
            // into a byte array.
            object[] results = this.Invoke("ManagerLookUpList", new object[] {
                        strDealerCode});
            // The bytes are returned exactly as received.
            return ((byte[])(results[0]));
        }

        #region voidManagerLookUpListAsync
        public void ManagerLookUpListAsync(string strDealerCode) {
            // The single dealer code is forwarded together with a null userState.
            this.ManagerLookUpListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy callback setup as the other operations, but the eventual result is a byte
        /// array, not a DataSet.
        /// </summary>
        public void ManagerLookUpListAsync(string strDealerCode, object userState) {
            if ((this.ManagerLookUpListOperationCompleted == null)) {
                this.ManagerLookUpListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnManagerLookUpListOperationCompleted);
            }
            // Only one service value goes into the argument array, ahead of the callback and
            // state.
            this.InvokeAsync("ManagerLookUpList", new object[] {
                        strDealerCode}, this.ManagerLookUpListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for ManagerLookUpList completions; with no subscriber, the decoded bytes are
        /// discarded.
        /// </summary>
        private void OnManagerLookUpListOperationCompleted(object arg) {
            if ((this.ManagerLookUpListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Element 0 of the Results array passed on here holds the decoded byte array, not
                // a DataSet.
                this.ManagerLookUpListCompleted(this, new ManagerLookUpListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ManagerListManagerLookUpListLoadLookupListSite", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object[] ManagerListManagerLookUpListLoadLookupListSite(int iEmployeeID, int StockSiteID, string[] strLoadLookupList, string strDealerCode) {
            // strLoadLookupList goes out as an array of strings. A null array and an empty array
            // may serialize differently.
            object[] results = this.Invoke("ManagerListManagerLookUpListLoadLookupListSite", new object[] {
                        iEmployeeID,
                        StockSiteID,
                        strLoadLookupList,
                        strDealerCode});
            // The reply is an untyped object array; callers must cast each element to whatever the
            // server placed at that position.
            return ((object[])(results[0]));
        }

        #region voidManagerListManagerLookUpListLoadLookupListSiteAsync
        public void ManagerListManagerLookUpListLoadLookupListSiteAsync(int iEmployeeID, int StockSiteID, string[] strLoadLookupList, string strDealerCode) {
            // Forwards all four values, including the string array reference, and adds null as
            // userState.
            this.ManagerListManagerLookUpListLoadLookupListSiteAsync(iEmployeeID, StockSiteID, strLoadLookupList, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses the same lazy callback and InvokeAsync pattern, with an object array as the
        /// eventual result.
        /// </summary>
        public void ManagerListManagerLookUpListLoadLookupListSiteAsync(int iEmployeeID, int StockSiteID, string[] strLoadLookupList, string strDealerCode, object userState) {
            if ((this.ManagerListManagerLookUpListLoadLookupListSiteOperationCompleted == null)) {
                this.ManagerListManagerLookUpListLoadLookupListSiteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnManagerListManagerLookUpListLoadLookupListSiteOperationCompleted);
            }
            // The string array goes in as one element of the argument array, not spread out, so
            // the request always carries four values whatever the array's length.
            this.InvokeAsync("ManagerListManagerLookUpListLoadLookupListSite", new object[] {
                        iEmployeeID,
                        StockSiteID,
                        strLoadLookupList,
                        strDealerCode}, this.ManagerListManagerLookUpListLoadLookupListSiteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached through the callback field once the request has ended.
        /// </summary>
        private void OnManagerListManagerLookUpListLoadLookupListSiteOperationCompleted(object arg) {
            // This event is named with a CompletedEvent suffix, unlike the Completed suffix used
            // by the delivery and manager list operations, so subscribers must use this exact
            // name.
            if ((this.ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args are built from the base completion data. The untyped object array in
                // Results is not cast or checked here.
                this.ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent(this, new ManagerListManagerLookUpListLoadLookupListSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LatestDealList01", RequestElementName="LatestDealList01", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="LatestDealList01Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("LatestDealList01Result")]
        public System.Data.DataSet LatestDealList(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, int iSupplierID, bool AllownonStaffCommission, bool FreeDeals) {
            // The array order must match the parameter order of this method, because Invoke pairs
            // values with parameters by position. Swapping two ints of the same type compiles
            // cleanly but sends wrong ids.
            object[] results = this.Invoke("LatestDealList", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        fromSetUp,
                        iSupplierID,
                        AllownonStaffCommission,
                        FreeDeals});
            // Element 0 holds the LatestDealList01Result element mapped back to a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidLatestDealListAsync
        public void LatestDealListAsync(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, int iSupplierID, bool AllownonStaffCommission, bool FreeDeals) {
            // Forwards all twelve values in declared order and adds null as userState.
            this.LatestDealListAsync(strDealerCode, DealID, NetworkID, ChannelID, DealChannelID, ChannelIDList, Active, UseDealerPriceToCost, fromSetUp, iSupplierID, AllownonStaffCommission, FreeDeals, null);
        }
        
        public void LatestDealListAsync(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, int iSupplierID, bool AllownonStaffCommission, bool FreeDeals, object userState) {
            // Creates the callback on first use; later LatestDealListAsync calls on this proxy
            // reuse it.
            if ((this.LatestDealListOperationCompleted == null)) {
                this.LatestDealListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLatestDealListOperationCompleted);
            }
            // The parameter list repeats the synchronous order exactly. A change to either one
            // must be mirrored in the other, or the async call sends values in the wrong slots.
            this.InvokeAsync("LatestDealList", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        fromSetUp,
                        iSupplierID,
                        AllownonStaffCommission,
                        FreeDeals}, this.LatestDealListOperationCompleted, userState);
        }
        
        private void OnLatestDealListOperationCompleted(object arg) {
            // The event is read once per check here. A handler removed on another thread between
            // the test and the call can still leave this path racing.
            if ((this.LatestDealListCompletedEvent != null)) {
                // The base args are cast here, after the null check, so nothing is built when
                // there is no subscriber.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Like the lookup-site operation, this one raises an event with the CompletedEvent
                // suffix, passing this proxy and the wrapped completion data.
                this.LatestDealListCompletedEvent(this, new LatestDealListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LatestDealListForSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LatestDealListForSupplier(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, int iSupplierID) {
            // Takes the same leading arguments as LatestDealList but has no fromSetUp,
            // AllownonStaffCommission or FreeDeals flags. Keep this ordering separate from the
            // ordering used there.
            object[] results = this.Invoke("LatestDealListForSupplier", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        iSupplierID});
            // Returns the DataSet from element 0; the cast gives null if the reply held none.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidLatestDealListForSupplierAsync
        public void LatestDealListForSupplierAsync(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, int iSupplierID) {
            // The nine values are forwarded in order with a null userState; there are no flag
            // defaults to fill in.
            this.LatestDealListForSupplierAsync(strDealerCode, DealID, NetworkID, ChannelID, DealChannelID, ChannelIDList, Active, UseDealerPriceToCost, iSupplierID, null);
        }
        
        /// <summary>
        /// Follows the same async pattern as LatestDealListAsync, but with nine service values
        /// instead of twelve.
        /// </summary>
        public void LatestDealListForSupplierAsync(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, int iSupplierID, object userState) {
            if ((this.LatestDealListForSupplierOperationCompleted == null)) {
                this.LatestDealListForSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLatestDealListForSupplierOperationCompleted);
            }
            // The operation string names LatestDealListForSupplier, so this request is sent with
            // that method's SOAP attribute, not with LatestDealList's attribute.
            this.InvokeAsync("LatestDealListForSupplier", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        iSupplierID}, this.LatestDealListForSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for LatestDealListForSupplier completions. Failures arrive in the args rather
        /// than being thrown.
        /// </summary>
        private void OnLatestDealListForSupplierOperationCompleted(object arg) {
            // The event name ends in CompletedEvent, like the LatestDealList event; it does not
            // use the Completed suffix.
            if ((this.LatestDealListForSupplierCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState comes back unchanged, so handlers can match each reply to its request.
                this.LatestDealListForSupplierCompletedEvent(this, new LatestDealListForSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        #endregion
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealDetail(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, bool FreeDeals) {
            // The argument order is shared with LatestDealList up to fromSetUp, after which
            // FreeDeals follows directly.
            object[] results = this.Invoke("DealDetail", new object[] {
                        strDealerCode,
                        DealID,
                        NetworkID,
                        ChannelID,
                        DealChannelID,
                        ChannelIDList,
                        Active,
                        UseDealerPriceToCost,
                        fromSetUp,
                        FreeDeals});
            // Element 0 is the deal detail DataSet, or null if the reply carried none.
            return ((System.Data.DataSet)(results[0]));
        }

        #region voidDealDetailAsync
        /// <summary>
        /// Takes the same ten parameters, in the same order, as DealDetail, so both send an
        /// identical argument layout.
        /// </summary>
        public void DealDetailAsync(string strDealerCode, int DealID, int NetworkID, int ChannelID, int DealChannelID, string ChannelIDList, bool Active, bool UseDealerPriceToCost, bool fromSetUp, bool FreeDeals) {
            // Forwards with a null userState, so it has the same one-outstanding-call limit as the
            // other short overloads.
            this.DealDetailAsync(strDealerCode, DealID, NetworkID, ChannelID, DealChannelID, ChannelIDList, Active, UseDealerPriceToCost, fromSetUp, FreeDeals, null);
        }
        #endregion
    }
}
#pragma warning restore 1591
