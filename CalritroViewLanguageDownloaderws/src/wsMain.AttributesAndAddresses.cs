/*
 * Client-side SOAP proxy members that call a remote service's list and save operations, each of
 * which returns a DataSet. Every operation follows one path: the synchronous method packs its
 * arguments into an object array in parameter order, passes it with the operation name to the base
 * class Invoke, and casts the first returned element to DataSet. The asynchronous overloads start
 * the same call through InvokeAsync. They pass a SendOrPostCallback that is created on first use
 * and kept in a per-operation field, so repeated calls share one delegate. When a call finishes,
 * the matching private handler unwraps InvokeCompletedEventArgs and raises the public completion
 * event, but only if a handler is subscribed.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts the ReportFormatList call without blocking, and the dealer code is the only
        /// argument sent. The userState comes back unchanged as UserState in the completion event
        /// arguments, so a caller running several calls at once can tell their completions apart.
        /// </summary>
        public void ReportFormatListAsync(string strDealerCode, object userState) {
            // The callback field is null until the first asynchronous call of this operation.
            // Building the delegate once here means later calls reuse the same SendOrPostCallback
            // instead of creating a new one each time.
            if ((this.ReportFormatListOperationCompleted == null)) {
                this.ReportFormatListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReportFormatListOperationCompleted);
            }
            // InvokeAsync returns at once. The base class later runs the stored callback through
            // the synchronization context captured when the call started, so in a UI application
            // the completion event is raised on the thread that made this call.
            this.InvokeAsync("ReportFormatList", new object[] {
                        strDealerCode}, this.ReportFormatListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Adapts the base class callback to the typed event. The arg value is the
        /// InvokeCompletedEventArgs built by the base class, and its Results array, Error,
        /// Cancelled flag and UserState are copied into ReportFormatListCompletedEventArgs.
        /// </summary>
        private void OnReportFormatListOperationCompleted(object arg) {
            // With no subscriber the completion is dropped, and the results and any error from the
            // call are not passed anywhere.
            if ((this.ReportFormatListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReportFormatListCompleted(this, new ReportFormatListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This attribute selects the document/literal wrapped binding. The request is one element
        /// named after the operation in the request namespace, with each parameter as a child
        /// element named after the C# parameter. Renaming iID or strDealerCode therefore changes
        /// what the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeementStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeementStatusList(int iID, string strDealerCode) {
            // Invoke blocks until the response arrives. It finds this method's SOAP metadata by
            // the name string, so the string must stay equal to the method name, and the array
            // order must follow the parameter order. A SOAP fault returned by the server surfaces
            // here as a SoapException.
            object[] results = this.Invoke("EmployeementStatusList", new object[] {
                        iID,
                        strDealerCode});
            // The return value is the first element of results. A null element gives a null
            // DataSet, while an element of any other type throws InvalidCastException at this
            // cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, so overlapping calls started through this overload all
        /// report a null UserState and cannot be told apart by it.
        /// </summary>
        public void EmployeementStatusListAsync(int iID, string strDealerCode) {
            this.EmployeementStatusListAsync(iID, strDealerCode, null);
        }
        
        /// <summary>
        /// For EmployeementStatusListAsync(3, code, token), the array sent is {3, code}, and token
        /// comes back as UserState in EmployeementStatusListCompleted.
        /// </summary>
        public void EmployeementStatusListAsync(int iID, string strDealerCode, object userState) {
            if ((this.EmployeementStatusListOperationCompleted == null)) {
                this.EmployeementStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeementStatusListOperationCompleted);
            }
            this.InvokeAsync("EmployeementStatusList", new object[] {
                        iID,
                        strDealerCode}, this.EmployeementStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Does no cast of its own. It hands the whole Results array, together with Error,
        /// Cancelled and UserState, to EmployeementStatusListCompletedEventArgs.
        /// </summary>
        private void OnEmployeementStatusListOperationCompleted(object arg) {
            if ((this.EmployeementStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeementStatusListCompleted(this, new EmployeementStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The first attribute value is the SOAP action, which is sent with the request and must
        /// match what the service expects for BankList. The namespaces and binding settings are the
        /// same as those of the other operations here.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BankList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BankList(int iID, string strDealerCode) {
            // For example, BankList(5, code) sends iID = 5 and strDealerCode = code as child
            // elements of a BankList request element, and the thread waits here for the reply.
            object[] results = this.Invoke("BankList", new object[] {
                        iID,
                        strDealerCode});
            // The wrapped response carries the single DataSet return value, which Invoke places at
            // index 0 because this method has no out parameters.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the three-argument overload with a null userState, so the completion arrives
        /// through BankListCompleted just as for the longer overload.
        /// </summary>
        public void BankListAsync(int iID, string strDealerCode) {
            this.BankListAsync(iID, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback field is shared by every BankListAsync call on this proxy instance, and it
        /// always points at OnBankListOperationCompleted once it is set.
        /// </summary>
        public void BankListAsync(int iID, string strDealerCode, object userState) {
            if ((this.BankListOperationCompleted == null)) {
                this.BankListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBankListOperationCompleted);
            }
            this.InvokeAsync("BankList", new object[] {
                        iID,
                        strDealerCode}, this.BankListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The cast of arg relies on the base class invoking this method through the callback built
        /// in BankListAsync, which supplies an InvokeCompletedEventArgs.
        /// </summary>
        private void OnBankListOperationCompleted(object arg) {
            // If the call failed or was cancelled, the event is still raised, with Error or
            // Cancelled set instead of a usable result.
            if ((this.BankListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BankListCompleted(this, new BankListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The child element for the identifier is named AttributeCategoryID here rather than iID,
        /// because element names follow each method's own parameter names.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AttributeCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AttributeCategoryList(int AttributeCategoryID, string strDealerCode) {
            // For AttributeCategoryList(7, code), the array is {7, code}, which is serialized as
            // AttributeCategoryID = 7 and strDealerCode = code.
            object[] results = this.Invoke("AttributeCategoryList", new object[] {
                        AttributeCategoryID,
                        strDealerCode});
            // Only the first result is read, and the cast follows the same null and type rules as
            // the other list methods.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AttributeCategoryListAsync(int AttributeCategoryID, string strDealerCode) {
            this.AttributeCategoryListAsync(AttributeCategoryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses its own callback field and completion event, so a completion of this operation
        /// never reaches handlers subscribed to another operation's event.
        /// </summary>
        public void AttributeCategoryListAsync(int AttributeCategoryID, string strDealerCode, object userState) {
            if ((this.AttributeCategoryListOperationCompleted == null)) {
                this.AttributeCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAttributeCategoryListOperationCompleted);
            }
            this.InvokeAsync("AttributeCategoryList", new object[] {
                        AttributeCategoryID,
                        strDealerCode}, this.AttributeCategoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AttributeCategoryListCompleted with sender set to this proxy instance.
        /// </summary>
        private void OnAttributeCategoryListOperationCompleted(object arg) {
            if ((this.AttributeCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AttributeCategoryListCompleted(this, new AttributeCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The DataSet argument is written into the request by XML serialization. The returned
        /// DataSet is a separate object deserialized from the response, so ds itself is not updated
        /// by the call.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AttributeCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AttributeCategorySave(System.Data.DataSet ds, string strDealerCode) {
            // ds is the first element because it is the first parameter, and swapping ds and
            // strDealerCode in the array would no longer match the method signature that Invoke
            // serializes against.
            object[] results = this.Invoke("AttributeCategorySave", new object[] {
                        ds,
                        strDealerCode});
            // Changes the server made during the save are visible only in this returned DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AttributeCategorySaveAsync(System.Data.DataSet ds, string strDealerCode) {
            this.AttributeCategorySaveAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// The result of the save arrives in AttributeCategorySaveCompleted, and the ds passed here
        /// keeps whatever state it had before the call.
        /// </summary>
        public void AttributeCategorySaveAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.AttributeCategorySaveOperationCompleted == null)) {
                this.AttributeCategorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAttributeCategorySaveOperationCompleted);
            }
            this.InvokeAsync("AttributeCategorySave", new object[] {
                        ds,
                        strDealerCode}, this.AttributeCategorySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Copies the base class results into AttributeCategorySaveCompletedEventArgs unchanged.
        /// </summary>
        private void OnAttributeCategorySaveOperationCompleted(object arg) {
            if ((this.AttributeCategorySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AttributeCategorySaveCompleted(this, new AttributeCategorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same wrapped binding as the other list operations. The identifier element is named
        /// AttributeID after this method's parameter.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AttributeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AttributeList(int AttributeID, string strDealerCode) {
            // For AttributeList(12, code), the request carries AttributeID = 12 and strDealerCode
            // = code, and Invoke returns only after the response has been read.
            object[] results = this.Invoke("AttributeList", new object[] {
                        AttributeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AttributeListAsync(int AttributeID, string strDealerCode) {
            this.AttributeListAsync(AttributeID, strDealerCode, null);
        }
        
        /// <summary>
        /// For AttributeListAsync(12, code, token), the same two values are sent, and token is
        /// returned as UserState in AttributeListCompleted.
        /// </summary>
        public void AttributeListAsync(int AttributeID, string strDealerCode, object userState) {
            if ((this.AttributeListOperationCompleted == null)) {
                this.AttributeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAttributeListOperationCompleted);
            }
            this.InvokeAsync("AttributeList", new object[] {
                        AttributeID,
                        strDealerCode}, this.AttributeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached through the callback stored in AttributeListOperationCompleted once the
        /// asynchronous call ends.
        /// </summary>
        private void OnAttributeListOperationCompleted(object arg) {
            if ((this.AttributeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AttributeListCompleted(this, new AttributeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The save counterpart of AttributeList: it sends a whole DataSet instead of an identifier
        /// and receives a DataSet back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AttributeSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AttributeSave(System.Data.DataSet ds, string strDealerCode) {
            // The array order ds, strDealerCode matches the parameter order, which the wrapped
            // request uses for its child elements.
            object[] results = this.Invoke("AttributeSave", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AttributeSaveAsync(System.Data.DataSet ds, string strDealerCode) {
            this.AttributeSaveAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the save without blocking, and any server fault is reported later through Error
        /// in AttributeSaveCompleted rather than thrown here.
        /// </summary>
        public void AttributeSaveAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.AttributeSaveOperationCompleted == null)) {
                this.AttributeSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAttributeSaveOperationCompleted);
            }
            this.InvokeAsync("AttributeSave", new object[] {
                        ds,
                        strDealerCode}, this.AttributeSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// When no handler is attached to AttributeSaveCompleted, the outcome of the save is
        /// discarded.
        /// </summary>
        private void OnAttributeSaveOperationCompleted(object arg) {
            if ((this.AttributeSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AttributeSaveCompleted(this, new AttributeSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes three inputs. For DefaultAddressList(2, 10, code), the array is {2, 10, code},
        /// matching the child elements iObjectTypeID, iOwnerID and strDealerCode in that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DefaultAddressList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DefaultAddressList(int iObjectTypeID, int iOwnerID, string strDealerCode) {
            // Both integers are sent as separate elements, so the server receives the object type
            // and the owner independently.
            object[] results = this.Invoke("DefaultAddressList", new object[] {
                        iObjectTypeID,
                        iOwnerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState and keeps the same argument order as the synchronous
        /// method.
        /// </summary>
        public void DefaultAddressListAsync(int iObjectTypeID, int iOwnerID, string strDealerCode) {
            this.DefaultAddressListAsync(iObjectTypeID, iOwnerID, strDealerCode, null);
        }
        
        /// <summary>
        /// The userState is the fourth argument here, and it is passed to InvokeAsync separately
        /// from the array, so it is never sent to the server.
        /// </summary>
        public void DefaultAddressListAsync(int iObjectTypeID, int iOwnerID, string strDealerCode, object userState) {
            if ((this.DefaultAddressListOperationCompleted == null)) {
                this.DefaultAddressListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDefaultAddressListOperationCompleted);
            }
            this.InvokeAsync("DefaultAddressList", new object[] {
                        iObjectTypeID,
                        iOwnerID,
                        strDealerCode}, this.DefaultAddressListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DefaultAddressListCompleted with the Results array the base class produced for
        /// this call.
        /// </summary>
        private void OnDefaultAddressListOperationCompleted(object arg) {
            if ((this.DefaultAddressListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DefaultAddressListCompleted(this, new DefaultAddressListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name in the action, the Invoke string and the method name are all spelled
        /// DeliverAddressLengthList, and they must stay identical for the call to resolve.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliverAddressLengthList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliverAddressLengthList(int SupplierID, string strDealerCode) {
            // For DeliverAddressLengthList(4, code), the request carries SupplierID = 4 and
            // strDealerCode = code.
            object[] results = this.Invoke("DeliverAddressLengthList", new object[] {
                        SupplierID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DeliverAddressLengthListAsync(int SupplierID, string strDealerCode) {
            this.DeliverAddressLengthListAsync(SupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the same request without blocking, and its completion is delivered through
        /// DeliverAddressLengthListCompleted.
        /// </summary>
        public void DeliverAddressLengthListAsync(int SupplierID, string strDealerCode, object userState) {
            if ((this.DeliverAddressLengthListOperationCompleted == null)) {
                this.DeliverAddressLengthListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliverAddressLengthListOperationCompleted);
            }
            this.InvokeAsync("DeliverAddressLengthList", new object[] {
                        SupplierID,
                        strDealerCode}, this.DeliverAddressLengthListOperationCompleted, userState);
        }
        
        private void OnDeliverAddressLengthListOperationCompleted(object arg) {
            if ((this.DeliverAddressLengthListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DeliverAddressLengthListCompleted(this, new DeliverAddressLengthListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The save operation is spelled DeliveryAddressLengthSave, unlike the
        /// DeliverAddressLengthList list call, and each spelling must match its remote operation as
        /// it stands.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeliveryAddressLengthSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeliveryAddressLengthSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is sent exactly as passed in, and this method does not filter its rows.
            object[] results = this.Invoke("DeliveryAddressLengthSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DeliveryAddressLengthSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.DeliveryAddressLengthSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The completion for this save is raised through DeliveryAddressLengthSaveCompleted.
        /// </summary>
        public void DeliveryAddressLengthSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.DeliveryAddressLengthSaveOperationCompleted == null)) {
                this.DeliveryAddressLengthSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeliveryAddressLengthSaveOperationCompleted);
            }
            this.InvokeAsync("DeliveryAddressLengthSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.DeliveryAddressLengthSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Copies the Results, Error, Cancelled and UserState values into
        /// DeliveryAddressLengthSaveCompletedEventArgs.
        /// </summary>
        private void OnDeliveryAddressLengthSaveOperationCompleted(object arg) {
            if ((this.DeliveryAddressLengthSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DeliveryAddressLengthSaveCompleted(this, new DeliveryAddressLengthSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same parameters as DeliverAddressLengthList but calls a separate remote
        /// operation with its own action, so the two are not interchangeable.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ViewDeliverAddressLength", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ViewDeliverAddressLength(int SupplierID, string strDealerCode) {
            // For ViewDeliverAddressLength(4, code), the request carries SupplierID = 4 and
            // strDealerCode = code inside a ViewDeliverAddressLength element.
            object[] results = this.Invoke("ViewDeliverAddressLength", new object[] {
                        SupplierID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ViewDeliverAddressLengthAsync(int SupplierID, string strDealerCode) {
            this.ViewDeliverAddressLengthAsync(SupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Has its own callback field, so results of this call never arrive at handlers of
        /// DeliverAddressLengthListCompleted.
        /// </summary>
        public void ViewDeliverAddressLengthAsync(int SupplierID, string strDealerCode, object userState) {
            if ((this.ViewDeliverAddressLengthOperationCompleted == null)) {
                this.ViewDeliverAddressLengthOperationCompleted = new System.Threading.SendOrPostCallback(this.OnViewDeliverAddressLengthOperationCompleted);
            }
            this.InvokeAsync("ViewDeliverAddressLength", new object[] {
                        SupplierID,
                        strDealerCode}, this.ViewDeliverAddressLengthOperationCompleted, userState);
        }
        
        private void OnViewDeliverAddressLengthOperationCompleted(object arg) {
            if ((this.ViewDeliverAddressLengthCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ViewDeliverAddressLengthCompleted(this, new ViewDeliverAddressLengthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a sale order identifier and the dealer code, and returns whatever DataSet the
        /// service puts first in the response.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetSaleOrderDeliveryAddress", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetSaleOrderDeliveryAddress(int SaleOrderID, string strDealerCode) {
            // For GetSaleOrderDeliveryAddress(100, code), the request carries SaleOrderID = 100
            // and strDealerCode = code.
            object[] results = this.Invoke("GetSaleOrderDeliveryAddress", new object[] {
                        SaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetSaleOrderDeliveryAddressAsync(int SaleOrderID, string strDealerCode) {
            this.GetSaleOrderDeliveryAddressAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <summary>
        /// The completion is raised through GetSaleOrderDeliveryAddressCompleted, with the caller's
        /// userState handed back as UserState.
        /// </summary>
        public void GetSaleOrderDeliveryAddressAsync(int SaleOrderID, string strDealerCode, object userState) {
            if ((this.GetSaleOrderDeliveryAddressOperationCompleted == null)) {
                this.GetSaleOrderDeliveryAddressOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSaleOrderDeliveryAddressOperationCompleted);
            }
            this.InvokeAsync("GetSaleOrderDeliveryAddress", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.GetSaleOrderDeliveryAddressOperationCompleted, userState);
        }
        
        /// <summary>
        /// Unwraps the base class arguments for the sale order delivery address call, in the same
        /// way as the other handlers.
        /// </summary>
        private void OnGetSaleOrderDeliveryAddressOperationCompleted(object arg) {
            if ((this.GetSaleOrderDeliveryAddressCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetSaleOrderDeliveryAddressCompleted(this, new GetSaleOrderDeliveryAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Looks up addresses by a single AddressID and the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AddressList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AddressList(int AddressID, string strDealerCode) {
            // For AddressList(8, code), the request carries AddressID = 8 and strDealerCode =
            // code.
            object[] results = this.Invoke("AddressList", new object[] {
                        AddressID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AddressListAsync(int AddressID, string strDealerCode) {
            this.AddressListAsync(AddressID, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the AddressList callback on first use and then starts the non-blocking request.
        /// </summary>
        public void AddressListAsync(int AddressID, string strDealerCode, object userState) {
            if ((this.AddressListOperationCompleted == null)) {
                this.AddressListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAddressListOperationCompleted);
            }
            this.InvokeAsync("AddressList", new object[] {
                        AddressID,
                        strDealerCode}, this.AddressListOperationCompleted, userState);
        }
        
        private void OnAddressListOperationCompleted(object arg) {
            if ((this.AddressListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AddressListCompleted(this, new AddressListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The parameter order is ObjectTypeID first, then AddressID. Swapping the two integers at
        /// a call site still compiles but sends each value under the other element name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AddressByObjectTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AddressByObjectTypeList(int ObjectTypeID, int AddressID, string strDealerCode) {
            // For AddressByObjectTypeList(2, 8, code), the array is {2, 8, code}.
            object[] results = this.Invoke("AddressByObjectTypeList", new object[] {
                        ObjectTypeID,
                        AddressID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AddressByObjectTypeListAsync(int ObjectTypeID, int AddressID, string strDealerCode) {
            this.AddressByObjectTypeListAsync(ObjectTypeID, AddressID, strDealerCode, null);
        }
        
        /// <summary>
        /// The array built here must keep the same order as the synchronous method, since both
        /// calls resolve to the same SOAP operation.
        /// </summary>
        public void AddressByObjectTypeListAsync(int ObjectTypeID, int AddressID, string strDealerCode, object userState) {
            if ((this.AddressByObjectTypeListOperationCompleted == null)) {
                this.AddressByObjectTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAddressByObjectTypeListOperationCompleted);
            }
            this.InvokeAsync("AddressByObjectTypeList", new object[] {
                        ObjectTypeID,
                        AddressID,
                        strDealerCode}, this.AddressByObjectTypeListOperationCompleted, userState);
        }
        
        private void OnAddressByObjectTypeListOperationCompleted(object arg) {
            if ((this.AddressByObjectTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AddressByObjectTypeListCompleted(this, new AddressByObjectTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same shape as AddressByObjectTypeList, but the second integer is sent as OwnerID rather
        /// than AddressID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/OwnerAddressByObjectTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet OwnerAddressByObjectTypeList(int ObjectTypeID, int OwnerID, string strDealerCode) {
            // For OwnerAddressByObjectTypeList(2, 10, code), the request carries ObjectTypeID = 2,
            // OwnerID = 10 and strDealerCode = code.
            object[] results = this.Invoke("OwnerAddressByObjectTypeList", new object[] {
                        ObjectTypeID,
                        OwnerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void OwnerAddressByObjectTypeListAsync(int ObjectTypeID, int OwnerID, string strDealerCode) {
            this.OwnerAddressByObjectTypeListAsync(ObjectTypeID, OwnerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion is reported through OwnerAddressByObjectTypeListCompleted.
        /// </summary>
        public void OwnerAddressByObjectTypeListAsync(int ObjectTypeID, int OwnerID, string strDealerCode, object userState) {
            if ((this.OwnerAddressByObjectTypeListOperationCompleted == null)) {
                this.OwnerAddressByObjectTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnOwnerAddressByObjectTypeListOperationCompleted);
            }
            this.InvokeAsync("OwnerAddressByObjectTypeList", new object[] {
                        ObjectTypeID,
                        OwnerID,
                        strDealerCode}, this.OwnerAddressByObjectTypeListOperationCompleted, userState);
        }
        
        private void OnOwnerAddressByObjectTypeListOperationCompleted(object arg) {
            if ((this.OwnerAddressByObjectTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.OwnerAddressByObjectTypeListCompleted(this, new OwnerAddressByObjectTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The object type is sent here as a string named ObjectType, unlike the integer object
        /// type identifiers used by the list methods, and it sits between the DataSet and the
        /// dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AddressSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AddressSave(System.Data.DataSet ds, string ObjectType, string strDealerCode) {
            // For AddressSave(ds, "x", code), the array is {ds, "x", code}, and the returned
            // DataSet is a new object deserialized from the response.
            object[] results = this.Invoke("AddressSave", new object[] {
                        ds,
                        ObjectType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AddressSaveAsync(System.Data.DataSet ds, string ObjectType, string strDealerCode) {
            this.AddressSaveAsync(ds, ObjectType, strDealerCode, null);
        }
        
        /// <summary>
        /// The caller's userState stays on the client and comes back with the result of this save.
        /// </summary>
        public void AddressSaveAsync(System.Data.DataSet ds, string ObjectType, string strDealerCode, object userState) {
            if ((this.AddressSaveOperationCompleted == null)) {
                this.AddressSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAddressSaveOperationCompleted);
            }
            this.InvokeAsync("AddressSave", new object[] {
                        ds,
                        ObjectType,
                        strDealerCode}, this.AddressSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// This handler checks and raises the member named AddressSaveCompletedEvent, so handlers
        /// for this operation must subscribe to that member.
        /// </summary>
        private void OnAddressSaveOperationCompleted(object arg) {
            // With nothing attached to AddressSaveCompletedEvent, the outcome of the asynchronous
            // save is discarded.
            if ((this.AddressSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AddressSaveCompletedEvent(this, new AddressSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A separate remote operation from AddressSave that takes only the DataSet and the dealer
        /// code, with no ObjectType argument.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AddressSaveWithOut", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AddressSaveWithOut(System.Data.DataSet ds, string strDealerCode) {
            // For AddressSaveWithOut(ds, code), the array is {ds, code}, serialized as the ds and
            // strDealerCode elements.
            object[] results = this.Invoke("AddressSaveWithOut", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AddressSaveWithOutAsync(System.Data.DataSet ds, string strDealerCode) {
            this.AddressSaveWithOutAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback field is filled from OnAddressSaveWithOutOperationCompleted on the first
        /// call and reused afterwards, as for every other operation here.
        /// </summary>
        public void AddressSaveWithOutAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.AddressSaveWithOutOperationCompleted == null)) {
                this.AddressSaveWithOutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAddressSaveWithOutOperationCompleted);
            }
            // Starts the request without blocking, and the caller's userState travels with the
            // callback rather than in the request.
            this.InvokeAsync("AddressSaveWithOut", new object[] {
                        ds,
                        strDealerCode}, this.AddressSaveWithOutOperationCompleted, userState);
        }
    }
}
