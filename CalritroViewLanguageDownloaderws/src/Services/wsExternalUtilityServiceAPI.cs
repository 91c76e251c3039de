// Client proxy of the wsExternalUtilityServiceAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsExternalUtilityServiceAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ExternalUtilityServiceSoap", Namespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI")]
    public partial class ExternalUtilityService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public ExternalUtilityService() {
            this.Url = "http://localhost/calritroservices/wsExternalUtilityServiceAPI.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI/EmailPendingInsert", RequestNamespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPendingEmail EmailPendingInsert(PendingEmail pPendingEmail, Authentication pAuthentication) {
            object[] results = this.Invoke("EmailPendingInsert", new object[] {
                        pPendingEmail,
                        pAuthentication});
            return ((BusinessObjectOutOfPendingEmail)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI/EmailPendingListInsert", RequestNamespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPendingEmail EmailPendingListInsert(PendingEmail[] pPendingEmailList, Authentication pAuthentication) {
            object[] results = this.Invoke("EmailPendingListInsert", new object[] {
                        pPendingEmailList,
                        pAuthentication});
            return ((BusinessObjectOutOfPendingEmail)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI/EmailTemplateList", RequestNamespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfEmailTemplate EmailTemplateList(Authentication pAuthentication) {
            object[] results = this.Invoke("EmailTemplateList", new object[] {
                        pAuthentication});
            return ((BusinessObjectOutOfEmailTemplate)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI")]
    public partial class PendingEmail {
        
        private int applicationIDField;
        
        private string criteriaField;
        
        private int emailTypeIDField;
        
        private string langCodeField;
        
        private int ownerIDField;
        
        private int proccessingStatusIDField;
        
        /// <remarks/>
        public int ApplicationID {
            get {
                return this.applicationIDField;
            }
            set {
                this.applicationIDField = value;
            }
        }
        
        /// <remarks/>
        public string Criteria {
            get {
                return this.criteriaField;
            }
            set {
                this.criteriaField = value;
            }
        }
        
        /// <remarks/>
        public int EmailTypeID {
            get {
                return this.emailTypeIDField;
            }
            set {
                this.emailTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public string LangCode {
            get {
                return this.langCodeField;
            }
            set {
                this.langCodeField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
        
        /// <remarks/>
        public int ProccessingStatusID {
            get {
                return this.proccessingStatusIDField;
            }
            set {
                this.proccessingStatusIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI")]
    public partial class EmailTemplate {
        
        private int applicationIDField;
        
        private int emailTypeIDField;
        
        private string languageCodeField;
        
        private int siteIDField;
        
        private string templateContentField;
        
        /// <remarks/>
        public int ApplicationID {
            get {
                return this.applicationIDField;
            }
            set {
                this.applicationIDField = value;
            }
        }
        
        /// <remarks/>
        public int EmailTypeID {
            get {
                return this.emailTypeIDField;
            }
            set {
                this.emailTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public string LanguageCode {
            get {
                return this.languageCodeField;
            }
            set {
                this.languageCodeField = value;
            }
        }
        
        /// <remarks/>
        public int SiteID {
            get {
                return this.siteIDField;
            }
            set {
                this.siteIDField = value;
            }
        }
        
        /// <remarks/>
        public string TemplateContent {
            get {
                return this.templateContentField;
            }
            set {
                this.templateContentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI")]
    public partial class BusinessObjectOutOfPendingEmail {
        
        private PendingEmail[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public PendingEmail[] BusinessObjectList {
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsExternalUtilityServiceAPI")]
    public partial class BusinessObjectOutOfEmailTemplate {
        
        private EmailTemplate[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public EmailTemplate[] BusinessObjectList {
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
