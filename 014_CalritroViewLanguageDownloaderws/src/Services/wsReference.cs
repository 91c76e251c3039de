// Client proxy of the wsReference web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsReference {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ReferenceServiceSoap", Namespace="http://tempuri.org/calritroservices/wsReference")]
    public partial class ReferenceService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public ReferenceService() {
            this.Url = "http://localhost/calritroservices/wsReference.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsReference/InitializeService", RequestNamespace="http://tempuri.org/calritroservices/wsReference", ResponseNamespace="http://tempuri.org/calritroservices/wsReference", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void InitializeService() {
            object[] results = this.Invoke("InitializeService", new object[] {});
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsReference")]
    public partial class ReferenceData {
        
        private int iDField;
        
        private string nameField;
        
        private int dataTypeField;
        
        /// <remarks/>
        public int ID {
            get {
                return this.iDField;
            }
            set {
                this.iDField = value;
            }
        }
        
        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public int DataType {
            get {
                return this.dataTypeField;
            }
            set {
                this.dataTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsReference")]
    public enum ReferenceDataType {
        
        /// <remarks/>
        AccountManager,
        
        /// <remarks/>
        AccountManagerData,
        
        /// <remarks/>
        BusinessType,
        
        /// <remarks/>
        CampaignManager,
        
        /// <remarks/>
        Channel,
        
        /// <remarks/>
        Complete_Connection_Status,
        
        /// <remarks/>
        ConnectionStatus,
        
        /// <remarks/>
        CreditStatus,
        
        /// <remarks/>
        CustomerCategory,
        
        /// <remarks/>
        Cv2AvsCheckResultType,
        
        /// <remarks/>
        DealerCategory,
        
        /// <remarks/>
        DealerCategoryData,
        
        /// <remarks/>
        Employee,
        
        /// <remarks/>
        EmployeeRoles,
        
        /// <remarks/>
        Network,
        
        /// <remarks/>
        NetworkListData,
        
        /// <remarks/>
        PriceBookCategory,
        
        /// <remarks/>
        PricingGroup,
        
        /// <remarks/>
        ProofType,
        
        /// <remarks/>
        SalestarEmployeeWithFullName,
        
        /// <remarks/>
        SelfBillCollection,
        
        /// <remarks/>
        SerialisedStock,
    }
}
