// Client proxy of the wsCommission web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsCommission {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="CommissionServiceSoap", Namespace="http://tempuri.org/calritroservices/wsCommission")]
    public partial class CommissionService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public CommissionService() {
            this.Url = "http://localhost/calritroservices/wsCommission.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCommission/CalculateSaleOrderStaffCommission", RequestNamespace="http://tempuri.org/calritroservices/wsCommission", ResponseNamespace="http://tempuri.org/calritroservices/wsCommission", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public decimal CalculateSaleOrderStaffCommission(System.Data.DataTable dtSaleOrderDetail, System.Data.DataTable dtConnectionComponent, System.DateTime SaleDate, bool bUpdateDataTable, Authentication pAuthentication) {
            object[] results = this.Invoke("CalculateSaleOrderStaffCommission", new object[] {
                        dtSaleOrderDetail,
                        dtConnectionComponent,
                        SaleDate,
                        bUpdateDataTable,
                        pAuthentication});
            return ((decimal)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCommission/HandsetTariffStaffCommissionListSearch", RequestNamespace="http://tempuri.org/calritroservices/wsCommission", ResponseNamespace="http://tempuri.org/calritroservices/wsCommission", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfHandsetTariffStaffCommission HandsetTariffStaffCommissionListSearch(int pHandsetTariffStaffCommissionID, int pHandsetProductCategoryID, int pTariffProductCategoryID, System.DateTime pEffectiveDate, bool pIsHistory, Authentication pAuthentication) {
            object[] results = this.Invoke("HandsetTariffStaffCommissionListSearch", new object[] {
                        pHandsetTariffStaffCommissionID,
                        pHandsetProductCategoryID,
                        pTariffProductCategoryID,
                        pEffectiveDate,
                        pIsHistory,
                        pAuthentication});
            return ((BusinessObjectOutOfHandsetTariffStaffCommission)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCommission/ProductStaffCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsCommission", ResponseNamespace="http://tempuri.org/calritroservices/wsCommission", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProductStaffCommission ProductStaffCommissionList(int pProductStaffCommissionID, int pProductID, int pProductDepartmentID, int pProductCategoryID, string pProductSearch, bool pProductIsActive, System.DateTime pEffectiveDate, bool pIsHistory, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductStaffCommissionList", new object[] {
                        pProductStaffCommissionID,
                        pProductID,
                        pProductDepartmentID,
                        pProductCategoryID,
                        pProductSearch,
                        pProductIsActive,
                        pEffectiveDate,
                        pIsHistory,
                        pAuthentication});
            return ((BusinessObjectOutOfProductStaffCommission)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCommission/ProductStaffCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsCommission", ResponseNamespace="http://tempuri.org/calritroservices/wsCommission", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProductStaffCommission ProductStaffCommissionSave(ProductStaffCommission[] pProductStaffCommissionList, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductStaffCommissionSave", new object[] {
                        pProductStaffCommissionList,
                        pAuthentication});
            return ((BusinessObjectOutOfProductStaffCommission)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCommission")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCommission")]
    public enum ObjectState {
        
        /// <remarks/>
        None,
        
        /// <remarks/>
        New,
        
        /// <remarks/>
        Add,
        
        /// <remarks/>
        Added,
        
        /// <remarks/>
        Insert,
        
        /// <remarks/>
        Update,
        
        /// <remarks/>
        Modified,
        
        /// <remarks/>
        Delete,
        
        /// <remarks/>
        Deleted,
        
        /// <remarks/>
        Saved,
        
        /// <remarks/>
        Clean,
        
        /// <remarks/>
        NoAction,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCommission")]
    public partial class HandsetTariffStaffCommission {
        
        private decimal connectionCommissionField;
        
        private string createdEmployeeField;
        
        private System.DateTime effectiveDateField;
        
        private string updatedEmployeeField;
        
        /// <remarks/>
        public decimal ConnectionCommission {
            get {
                return this.connectionCommissionField;
            }
            set {
                this.connectionCommissionField = value;
            }
        }
        
        /// <remarks/>
        public string CreatedEmployee {
            get {
                return this.createdEmployeeField;
            }
            set {
                this.createdEmployeeField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
            }
        }
        
        /// <remarks/>
        public string UpdatedEmployee {
            get {
                return this.updatedEmployeeField;
            }
            set {
                this.updatedEmployeeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCommission")]
    public partial class ProductStaffCommission {
        
        private decimal connectionCommissionField;
        
        private string createdEmployeeField;
        
        private int createdEmployeeIDField;
        
        private System.DateTime effectiveDateField;
        
        private decimal nonConnectionCommissionField;
        
        private string productCodeField;
        
        private int productIDField;
        
        private string productNameField;
        
        private int productStaffCommissionIDField;
        
        private string updatedEmployeeField;
        
        private int updatedEmployeeIDField;
        
        private ObjectState objectModeField;
        
        /// <remarks/>
        public decimal ConnectionCommission {
            get {
                return this.connectionCommissionField;
            }
            set {
                this.connectionCommissionField = value;
            }
        }
        
        /// <remarks/>
        public string CreatedEmployee {
            get {
                return this.createdEmployeeField;
            }
            set {
                this.createdEmployeeField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedEmployeeID {
            get {
                return this.createdEmployeeIDField;
            }
            set {
                this.createdEmployeeIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
            }
        }
        
        /// <remarks/>
        public decimal NonConnectionCommission {
            get {
                return this.nonConnectionCommissionField;
            }
            set {
                this.nonConnectionCommissionField = value;
            }
        }
        
        /// <remarks/>
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public int ProductID {
            get {
                return this.productIDField;
            }
            set {
                this.productIDField = value;
            }
        }
        
        /// <remarks/>
        public string ProductName {
            get {
                return this.productNameField;
            }
            set {
                this.productNameField = value;
            }
        }
        
        /// <remarks/>
        public int ProductStaffCommissionID {
            get {
                return this.productStaffCommissionIDField;
            }
            set {
                this.productStaffCommissionIDField = value;
            }
        }
        
        /// <remarks/>
        public string UpdatedEmployee {
            get {
                return this.updatedEmployeeField;
            }
            set {
                this.updatedEmployeeField = value;
            }
        }
        
        /// <remarks/>
        public int UpdatedEmployeeID {
            get {
                return this.updatedEmployeeIDField;
            }
            set {
                this.updatedEmployeeIDField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectMode {
            get {
                return this.objectModeField;
            }
            set {
                this.objectModeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCommission")]
    public partial class BusinessObjectOutOfHandsetTariffStaffCommission {
        
        private HandsetTariffStaffCommission[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public HandsetTariffStaffCommission[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCommission")]
    public partial class BusinessObjectOutOfProductStaffCommission {
        
        private ProductStaffCommission[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProductStaffCommission[] BusinessObjectList {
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
