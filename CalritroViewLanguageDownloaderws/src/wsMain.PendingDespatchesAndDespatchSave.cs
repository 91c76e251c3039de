#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each field below caches the delegate for one asynchronous operation. It is created on
        /// the first Async call and then reused, so later calls allocate nothing new. A null field
        /// only means that operation has not yet been started on this instance.
        /// </summary>
        private System.Threading.SendOrPostCallback DespatchSearchByWarehouseStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchSearchByWarehouseStatusByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingDespatchCollectionForManagerByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingDespatchCollectionForManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingCustomerReceiveForManagerByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingDocumentPrintForManagerByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PendingDespatchDeliveryForManagerByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchProductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchProductListWithSupplierOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchSaveOperationCompleted;

        #if false // repeated: built from wsMain.DespatchSearchEvents.cs
        /// <remarks/>
        public event DespatchSearchByWarehouseStatusCompletedEventHandler DespatchSearchByWarehouseStatusCompleted;
        
        /// <remarks/>
        public event DespatchSearchByWarehouseStatusByteCompletedEventHandler DespatchSearchByWarehouseStatusByteCompleted;
        
        /// <remarks/>
        public event PendingDespatchCollectionForManagerByteCompletedEventHandler PendingDespatchCollectionForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingDespatchCollectionForManagerCompletedEventHandler PendingDespatchCollectionForManagerCompleted;
        
        /// <remarks/>
        public event PendingCustomerReceiveForManagerByteCompletedEventHandler PendingCustomerReceiveForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingDocumentPrintForManagerByteCompletedEventHandler PendingDocumentPrintForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingDespatchDeliveryForManagerByteCompletedEventHandler PendingDespatchDeliveryForManagerByteCompleted;
        
        /// <remarks/>
        public event DespatchDetailListCompletedEventHandler DespatchDetailListCompleted;
        
        /// <remarks/>
        public event DespatchProductListCompletedEventHandler DespatchProductListCompleted;
        
        /// <remarks/>
        public event DespatchProductListWithSupplierCompletedEventHandler DespatchProductListWithSupplierCompleted;
        #endif
        
        /// <remarks/>
        public event DespatchSaveCompletedEventHandler DespatchSaveCompleted;
        
        /// <remarks/>
        public void DespatchSearchByWarehouseStatusAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, object userState) {
            // The callback is created lazily on the first asynchronous call. Because the check and
            // the assignment are not atomic, two threads making their first call at the same
            // moment can each build a delegate. Both point to the same handler, so the result is
            // the same either way.
            if ((this.DespatchSearchByWarehouseStatusOperationCompleted == null)) {
                this.DespatchSearchByWarehouseStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSearchByWarehouseStatusOperationCompleted);
            }
            // InvokeAsync returns at once. The result later arrives through
            // OnDespatchSearchByWarehouseStatusOperationCompleted, on the synchronization context
            // that was captured when the call started.
            this.InvokeAsync("DespatchSearchByWarehouseStatus", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode}, this.DespatchSearchByWarehouseStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs when an asynchronous DespatchSearchByWarehouseStatus call finishes. If nothing
        /// is subscribed, the result, and any error in it, is dropped without being reported.
        /// </summary>
        private void OnDespatchSearchByWarehouseStatusOperationCompleted(object arg) {
            if ((this.DespatchSearchByWarehouseStatusCompletedEvent != null)) {
                // The argument is always the InvokeCompletedEventArgs that InvokeAsync passes to
                // its callback. The cast relies on that, because the callback is only ever
                // registered through InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are handed to the event args unchanged.
                // When Error is set or the call was cancelled, reading the typed result from those
                // args is expected to throw, so handlers should check Error first.
                this.DespatchSearchByWarehouseStatusCompletedEvent(this, new DespatchSearchByWarehouseStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSearchByWarehouseStatusByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DespatchSearchByWarehouseStatusByte(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode) {
            // This blocks until the SOAP response arrives. Fault, network and timeout errors
            // surface as exceptions thrown from Invoke.
            object[] results = this.Invoke("DespatchSearchByWarehouseStatusByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode});
            // The return value is declared as base64Binary, so the response element is decoded
            // into a byte array here. A missing or nil element gives null, so callers should allow
            // for null as well as for an empty array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSearchByWarehouseStatusByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode) {
            // This convenience overload leaves userState null. With a null userState, several
            // overlapping calls cannot be told apart in the completed handler.
            this.DespatchSearchByWarehouseStatusByteAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchSearchByWarehouseStatusByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, object userState) {
            // This follows the same lazy, create-once callback pattern as the other operations.
            // Each operation keeps its own field, so their completion handlers never get mixed up.
            if ((this.DespatchSearchByWarehouseStatusByteOperationCompleted == null)) {
                this.DespatchSearchByWarehouseStatusByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSearchByWarehouseStatusByteOperationCompleted);
            }
            this.InvokeAsync("DespatchSearchByWarehouseStatusByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode}, this.DespatchSearchByWarehouseStatusByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion of the byte variant goes only to
        /// DespatchSearchByWarehouseStatusByteCompleted. Handlers subscribed to the DataSet
        /// variant's event are not raised.
        /// </summary>
        private void OnDespatchSearchByWarehouseStatusByteOperationCompleted(object arg) {
            if ((this.DespatchSearchByWarehouseStatusByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchSearchByWarehouseStatusByteCompletedEvent(this, new DespatchSearchByWarehouseStatusByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDespatchCollectionForManagerB" +
            "yte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingDespatchCollectionForManagerByte(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // The parameter order is positional and must match the service's
            // PendingDespatchCollectionForManagerByte signature exactly. The three trailing
            // values, sDespatchReference, iDeliveryMethodID and iChannelID, come after the five
            // shared search values.
            object[] results = this.Invoke("PendingDespatchCollectionForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID});
            // The result is a decoded base64Binary value and may be null, just as in the other
            // Byte operations.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingDespatchCollectionForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This forwards with a null userState. All eight values keep their order.
            this.PendingDespatchCollectionForManagerByteAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, sDespatchReference, iDeliveryMethodID, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingDespatchCollectionForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID, object userState) {
            // The callback for this operation is created once and then reused on every later
            // asynchronous call.
            if ((this.PendingDespatchCollectionForManagerByteOperationCompleted == null)) {
                this.PendingDespatchCollectionForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingDespatchCollectionForManagerByteOperationCompleted);
            }
            this.InvokeAsync("PendingDespatchCollectionForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID}, this.PendingDespatchCollectionForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// If no handler is attached, the completion is silently discarded, and that includes any
        /// failure.
        /// </summary>
        private void OnPendingDespatchCollectionForManagerByteOperationCompleted(object arg) {
            if ((this.PendingDespatchCollectionForManagerByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingDespatchCollectionForManagerByteCompletedEvent(this, new PendingDespatchCollectionForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDespatchCollectionForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PendingDespatchCollectionForManager(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This sends the same eight values as the Byte variant but gets a DataSet back instead
            // of a byte array. The two variants are separate service operations, each with its own
            // SOAP action.
            object[] results = this.Invoke("PendingDespatchCollectionForManager", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID});
            // The response DataSet is built by the XML serializer from the returned schema and
            // data. A nil element comes back as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PendingDespatchCollectionForManagerAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This forwards with a null userState.
            this.PendingDespatchCollectionForManagerAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, sDespatchReference, iDeliveryMethodID, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingDespatchCollectionForManagerAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID, object userState) {
            // The callback is created lazily and reused. Its field is separate from the Byte
            // variant's, so both variants can be in flight on the same instance.
            if ((this.PendingDespatchCollectionForManagerOperationCompleted == null)) {
                this.PendingDespatchCollectionForManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingDespatchCollectionForManagerOperationCompleted);
            }
            this.InvokeAsync("PendingDespatchCollectionForManager", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID}, this.PendingDespatchCollectionForManagerOperationCompleted, userState);
        }
        
        /// <summary>
        /// This raises the DataSet variant's completed event, passing the raw results through.
        /// </summary>
        private void OnPendingDespatchCollectionForManagerOperationCompleted(object arg) {
            if ((this.PendingDespatchCollectionForManagerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingDespatchCollectionForManagerCompletedEvent(this, new PendingDespatchCollectionForManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingCustomerReceiveForManagerByt" +
            "e", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingCustomerReceiveForManagerByte(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This takes the same positional eight-value list as the other manager queries. Any
            // change to the order has to be mirrored on the service side.
            object[] results = this.Invoke("PendingCustomerReceiveForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID});
            // Like the other Byte operations, this can return null when the response element is
            // nil.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingCustomerReceiveForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This forwards with a null userState.
            this.PendingCustomerReceiveForManagerByteAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, sDespatchReference, iDeliveryMethodID, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingCustomerReceiveForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.PendingCustomerReceiveForManagerByteOperationCompleted == null)) {
                this.PendingCustomerReceiveForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingCustomerReceiveForManagerByteOperationCompleted);
            }
            this.InvokeAsync("PendingCustomerReceiveForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID}, this.PendingCustomerReceiveForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs on completion and does nothing when
        /// PendingCustomerReceiveForManagerByteCompleted has no subscribers.
        /// </summary>
        private void OnPendingCustomerReceiveForManagerByteOperationCompleted(object arg) {
            if ((this.PendingCustomerReceiveForManagerByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingCustomerReceiveForManagerByteCompletedEvent(this, new PendingCustomerReceiveForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDocumentPrintForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingDocumentPrintForManagerByte(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This takes the same eight positional values as the other pending-for-manager
            // queries.
            object[] results = this.Invoke("PendingDocumentPrintForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID});
            // The base64Binary response is decoded to a byte array, which may be null.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingDocumentPrintForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID) {
            // This forwards with a null userState.
            this.PendingDocumentPrintForManagerByteAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, sDespatchReference, iDeliveryMethodID, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingDocumentPrintForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.PendingDocumentPrintForManagerByteOperationCompleted == null)) {
                this.PendingDocumentPrintForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingDocumentPrintForManagerByteOperationCompleted);
            }
            this.InvokeAsync("PendingDocumentPrintForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID}, this.PendingDocumentPrintForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// If nothing is subscribed, the result and any error are dropped.
        /// </summary>
        private void OnPendingDocumentPrintForManagerByteOperationCompleted(object arg) {
            if ((this.PendingDocumentPrintForManagerByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingDocumentPrintForManagerByteCompletedEvent(this, new PendingDocumentPrintForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDespatchDeliveryForManagerB" +
            "yte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingDespatchDeliveryForManagerByte(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, string sTrackaningNo) {
            // Unlike the other manager queries, the eighth value here is the string sTrackaningNo
            // and not the int iChannelID. A caller written for the other operations cannot pass
            // its arguments straight through.
            object[] results = this.Invoke("PendingDespatchDeliveryForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        sTrackaningNo});
            // The decoded byte array may be null.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingDespatchDeliveryForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, string sTrackaningNo) {
            // This forwards with a null userState, keeping the string eighth argument.
            this.PendingDespatchDeliveryForManagerByteAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, sDespatchReference, iDeliveryMethodID, sTrackaningNo, null);
        }
        
        /// <remarks/>
        public void PendingDespatchDeliveryForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, string sTrackaningNo, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.PendingDespatchDeliveryForManagerByteOperationCompleted == null)) {
                this.PendingDespatchDeliveryForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingDespatchDeliveryForManagerByteOperationCompleted);
            }
            this.InvokeAsync("PendingDespatchDeliveryForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        sTrackaningNo}, this.PendingDespatchDeliveryForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// This raises the delivery event only if there is a subscriber.
        /// </summary>
        private void OnPendingDespatchDeliveryForManagerByteOperationCompleted(object arg) {
            if ((this.PendingDespatchDeliveryForManagerByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingDespatchDeliveryForManagerByteCompletedEvent(this, new PendingDespatchDeliveryForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchDetailList(int DespatchID, int DespatchDetailID, int TypeOfDespatch, string strDealerCode) {
            // The values are sent by position, so DespatchID must stay before DespatchDetailID,
            // which is followed by TypeOfDespatch and then strDealerCode.
            object[] results = this.Invoke("DespatchDetailList", new object[] {
                        DespatchID,
                        DespatchDetailID,
                        TypeOfDespatch,
                        strDealerCode});
            // The DataSet is returned as deserialized from the response. It may be null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchDetailListAsync(int DespatchID, int DespatchDetailID, int TypeOfDespatch, string strDealerCode) {
            // This forwards with a null userState.
            this.DespatchDetailListAsync(DespatchID, DespatchDetailID, TypeOfDespatch, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchDetailListAsync(int DespatchID, int DespatchDetailID, int TypeOfDespatch, string strDealerCode, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.DespatchDetailListOperationCompleted == null)) {
                this.DespatchDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchDetailListOperationCompleted);
            }
            this.InvokeAsync("DespatchDetailList", new object[] {
                        DespatchID,
                        DespatchDetailID,
                        TypeOfDespatch,
                        strDealerCode}, this.DespatchDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// This does nothing when there are no subscribers.
        /// </summary>
        private void OnDespatchDetailListOperationCompleted(object arg) {
            if ((this.DespatchDetailListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchDetailListCompletedEvent(this, new DespatchDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchProductList(int StockTransferID, int TypeOfDespatch, string strDealerCode) {
            // This sends three positional values: StockTransferID, TypeOfDespatch and
            // strDealerCode.
            object[] results = this.Invoke("DespatchProductList", new object[] {
                        StockTransferID,
                        TypeOfDespatch,
                        strDealerCode});
            // The deserialized DataSet may be null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchProductListAsync(int StockTransferID, int TypeOfDespatch, string strDealerCode) {
            // This forwards with a null userState.
            this.DespatchProductListAsync(StockTransferID, TypeOfDespatch, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchProductListAsync(int StockTransferID, int TypeOfDespatch, string strDealerCode, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.DespatchProductListOperationCompleted == null)) {
                this.DespatchProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchProductListOperationCompleted);
            }
            this.InvokeAsync("DespatchProductList", new object[] {
                        StockTransferID,
                        TypeOfDespatch,
                        strDealerCode}, this.DespatchProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// If nothing is subscribed, the result is discarded.
        /// </summary>
        private void OnDespatchProductListOperationCompleted(object arg) {
            if ((this.DespatchProductListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchProductListCompletedEvent(this, new DespatchProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchProductListWithSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchProductListWithSupplier(int StockTransferID, int TypeOfDespatch, int SupplierID, string strDealerCode) {
            // This is the same as DespatchProductList except that SupplierID is inserted third.
            // Its position has to match the service operation.
            object[] results = this.Invoke("DespatchProductListWithSupplier", new object[] {
                        StockTransferID,
                        TypeOfDespatch,
                        SupplierID,
                        strDealerCode});
            // The deserialized DataSet may be null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchProductListWithSupplierAsync(int StockTransferID, int TypeOfDespatch, int SupplierID, string strDealerCode) {
            // This forwards with a null userState.
            this.DespatchProductListWithSupplierAsync(StockTransferID, TypeOfDespatch, SupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchProductListWithSupplierAsync(int StockTransferID, int TypeOfDespatch, int SupplierID, string strDealerCode, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.DespatchProductListWithSupplierOperationCompleted == null)) {
                this.DespatchProductListWithSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchProductListWithSupplierOperationCompleted);
            }
            this.InvokeAsync("DespatchProductListWithSupplier", new object[] {
                        StockTransferID,
                        TypeOfDespatch,
                        SupplierID,
                        strDealerCode}, this.DespatchProductListWithSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// This raises the event only when a handler is attached.
        /// </summary>
        private void OnDespatchProductListWithSupplierOperationCompleted(object arg) {
            if ((this.DespatchProductListWithSupplierCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchProductListWithSupplierCompletedEvent(this, new DespatchProductListWithSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchSave(System.Data.DataSet dsChanges, ref int DespatchID, ref bool IsSucssesfull, int TypeOfDespatch, string strDealerCode) {
            // DespatchSave sends these five values by position, so the array must keep the same
            // order as the service's parameter list.
            object[] results = this.Invoke("DespatchSave", new object[] {
                        dsChanges,
                        DespatchID,
                        IsSucssesfull,
                        TypeOfDespatch,
                        strDealerCode});
            // DespatchID and IsSucssesfull are sent to the service and then overwritten with the
            // values it sends back. With three results, index 0 is the DataSet, index 1 is the id
            // and index 2 is the flag. The caller's variables change only if Invoke returns
            // without throwing.
            DespatchID = ((int)(results[1]));
            IsSucssesfull = ((bool)(results[2]));
            // The DataSet is read last, after both ref values have been copied out. It is the
            // service's response and not the dsChanges instance that was passed in.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSaveAsync(System.Data.DataSet dsChanges, int DespatchID, bool IsSucssesfull, int TypeOfDespatch, string strDealerCode) {
            // Passes a null userState. Completion is then reported through DespatchSaveCompleted
            // with UserState set to null.
            this.DespatchSaveAsync(dsChanges, DespatchID, IsSucssesfull, TypeOfDespatch, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchSaveAsync(System.Data.DataSet dsChanges, int DespatchID, bool IsSucssesfull, int TypeOfDespatch, string strDealerCode, object userState) {
            // The delegate is cached after the first asynchronous call.
            if ((this.DespatchSaveOperationCompleted == null)) {
                this.DespatchSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSaveOperationCompleted);
            }
            // In the asynchronous form DespatchID and IsSucssesfull are passed by value. The
            // values the service sends back reach only the completed event's results, and the
            // caller's variables are never updated.
            this.InvokeAsync("DespatchSave", new object[] {
                        dsChanges,
                        DespatchID,
                        IsSucssesfull,
                        TypeOfDespatch,
                        strDealerCode}, this.DespatchSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// The ref values that were returned remain inside Results, at indexes 1 and 2. The event
        /// args are the only place an asynchronous caller can read them.
        /// </summary>
        private void OnDespatchSaveOperationCompleted(object arg) {
            if ((this.DespatchSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchSaveCompleted(this, new DespatchSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDespatchSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleDespatchSave(System.Data.DataSet dsChanges, ref int DespatchID, ref bool IsSucssesfull, int TypeOfDespatch, System.Data.DataSet dsConnect, ref string sError, int SiteID, int EmployeeID, string strDealerCode) {
            // SaleDespatchSave sends nine values in this order: the two datasets, the ids, the
            // flag, the error text and the dealer code. The SOAP request carries them by position,
            // so the array order must match the parameter order of the service operation.
            object[] results = this.Invoke("SaleDespatchSave", new object[] {
                        dsChanges,
                        DespatchID,
                        IsSucssesfull,
                        TypeOfDespatch,
                        dsConnect,
                        sError,
                        SiteID,
                        EmployeeID,
                        strDealerCode});
            // The ref parameters come back after the return value, in declaration order.
            // results[0] is the returned DataSet, then DespatchID, IsSucssesfull and sError follow
            // at indexes 1, 2 and 3. Adding, removing or reordering a ref parameter moves these
            // indexes, and the casts would then throw or read the wrong slot.
            DespatchID = ((int)(results[1]));
            IsSucssesfull = ((bool)(results[2]));
            // sError is written back from the response. A value the caller passed in is replaced
            // by whatever the service returns, and that may be null.
            sError = ((string)(results[3]));
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleDespatchSaveAsync(System.Data.DataSet dsChanges, int DespatchID, bool IsSucssesfull, int TypeOfDespatch, System.Data.DataSet dsConnect, string sError, int SiteID, int EmployeeID, string strDealerCode) {
            // This overload fills in a null userState and forwards to an overload that takes
            // userState. That overload is not part of this class body as shown.
            this.SaleDespatchSaveAsync(dsChanges, DespatchID, IsSucssesfull, TypeOfDespatch, dsConnect, sError, SiteID, EmployeeID, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
