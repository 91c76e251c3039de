// Client proxy of the wsCustomer web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsCustomer {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="CustomerServiceSoap", Namespace="http://tempuri.org/calritroservices/wsCustomer")]
    public partial class CustomerService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public CustomerService() {
            this.Url = "http://localhost/calritroservices/wsCustomer.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomer/GetCustomerConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsCustomer", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomer", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfConnection GetCustomerConnectionList(int pConnectionID, int pCustomerID, Authentication pAuthentication) {
            object[] results = this.Invoke("GetCustomerConnectionList", new object[] {
                        pConnectionID,
                        pCustomerID,
                        pAuthentication});
            return ((BusinessObjectOutOfConnection)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomer")]
    public partial class Authentication {
        
        private string userNameField;
        
        private string passwordField;
        
        private string dealerCodeField;
        
        /// <remarks/>
        public string UserName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
            }
        }
        
        /// <remarks/>
        public string Password {
            get {
                return this.passwordField;
            }
            set {
                this.passwordField = value;
            }
        }
        
        /// <remarks/>
        public string DealerCode {
            get {
                return this.dealerCodeField;
            }
            set {
                this.dealerCodeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomer")]
    public partial class Connection {
        
        private int connectionIDField;
        
        private bool eligibleForUpgradeField;
        
        private int networkIDField;
        
        private string phoneNumberField;
        
        private System.DateTime renewalDateField;
        
        private System.DateTime upgradeEligibleDateField;
        
        private int vendorTransactionIDField;
        
        /// <remarks/>
        public int ConnectionID {
            get {
                return this.connectionIDField;
            }
            set {
                this.connectionIDField = value;
            }
        }
        
        /// <remarks/>
        public bool EligibleForUpgrade {
            get {
                return this.eligibleForUpgradeField;
            }
            set {
                this.eligibleForUpgradeField = value;
            }
        }
        
        /// <remarks/>
        public int NetworkID {
            get {
                return this.networkIDField;
            }
            set {
                this.networkIDField = value;
            }
        }
        
        /// <remarks/>
        public string PhoneNumber {
            get {
                return this.phoneNumberField;
            }
            set {
                this.phoneNumberField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime RenewalDate {
            get {
                return this.renewalDateField;
            }
            set {
                this.renewalDateField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime UpgradeEligibleDate {
            get {
                return this.upgradeEligibleDateField;
            }
            set {
                this.upgradeEligibleDateField = value;
            }
        }
        
        /// <remarks/>
        public int VendorTransactionID {
            get {
                return this.vendorTransactionIDField;
            }
            set {
                this.vendorTransactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomer")]
    public partial class BusinessObjectOutOfConnection {
        
        private Connection[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public Connection[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
}
