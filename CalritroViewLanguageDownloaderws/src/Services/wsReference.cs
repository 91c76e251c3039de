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
        AccountManager=93,
        
        /// <remarks/>
        AccountManagerData=1,
        
        /// <remarks/>
        BusinessType=2,
        
        /// <remarks/>
        CampaignManager=3,
        
        /// <remarks/>
        Channel=4,
        
        /// <remarks/>
        Complete_Connection_Status=5,
        
        /// <remarks/>
        ConnectionStatus=6,
        
        /// <remarks/>
        CreditStatus=29,
        
        /// <remarks/>
        CustomerCategory=7,
        
        /// <remarks/>
        Cv2AvsCheckResultType=8,
        
        /// <remarks/>
        DealerCategory=94,
        
        /// <remarks/>
        DealerCategoryData=9,
        
        /// <remarks/>
        Employee=96,
        
        /// <remarks/>
        EmployeeRoles=10,
        
        /// <remarks/>
        Network=11,
        
        /// <remarks/>
        NetworkListData=12,
        
        /// <remarks/>
        PriceBookCategory=81,
        
        /// <remarks/>
        PricingGroup=13,
        
        /// <remarks/>
        ProofType=23,
        
        /// <remarks/>
        SalestarEmployeeWithFullName=14,
        
        /// <remarks/>
        SelfBillCollection=15,
        
        /// <remarks/>
        SerialisedStock=16,
    }
}
