// Client proxy of the wsStockAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsStockAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="StockServiceSoap", Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class StockService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public StockService() {
            this.Url = "http://localhost/calritroservices/wsStockAPI.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ManufacturerImport", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfErrorResult ManufacturerImport(Manufacturer[] pManufacturerList, int pImportFileID, Authentication pAuthentication) {
            object[] results = this.Invoke("ManufacturerImport", new object[] {
                        pManufacturerList,
                        pImportFileID,
                        pAuthentication});
            return ((BusinessObjectOutOfErrorResult)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductDepartmentImport", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfErrorResult ProductDepartmentImport(ProductDepartment[] pProductDepartmentList, int pImportFileID, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductDepartmentImport", new object[] {
                        pProductDepartmentList,
                        pImportFileID,
                        pAuthentication});
            return ((BusinessObjectOutOfErrorResult)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductCategoryImport", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfErrorResult ProductCategoryImport(ProductCategory[] pProductCategoryList, int pImportFileID, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductCategoryImport", new object[] {
                        pProductCategoryList,
                        pImportFileID,
                        pAuthentication});
            return ((BusinessObjectOutOfErrorResult)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductImport", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfErrorResult ProductImport(ProductTemplate[] pProductList, int pImportFileID, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductImport", new object[] {
                        pProductList,
                        pImportFileID,
                        pAuthentication});
            return ((BusinessObjectOutOfErrorResult)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductImportWithCompression", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfErrorResult ProductImportWithCompression(byte[] pProductData, int pImportFileID, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductImportWithCompression", new object[] {
                        pProductData,
                        pImportFileID,
                        pAuthentication});
            return ((BusinessObjectOutOfErrorResult)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/TrackableFormatsList", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfTrackableFormats TrackableFormatsList(TrackableFormatsSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("TrackableFormatsList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfTrackableFormats)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/TrackableFormatsSave", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfTrackableFormats TrackableFormatsSave(TrackableFormats pTrackableFormats, Authentication pAuthentication) {
            object[] results = this.Invoke("TrackableFormatsSave", new object[] {
                        pTrackableFormats,
                        pAuthentication});
            return ((BusinessObjectOutOfTrackableFormats)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/SupplierListForRepair", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfReferenceData SupplierListForRepair(Authentication pAuthentication) {
            object[] results = this.Invoke("SupplierListForRepair", new object[] {
                        pAuthentication});
            return ((BusinessObjectOutOfReferenceData)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductTemplateDataSelect", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProductTemplate ProductTemplateDataSelect(ProductTemplateSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductTemplateDataSelect", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfProductTemplate)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductDepartmentList", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProductDepartment ProductDepartmentList(ProductDepartmentSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductDepartmentList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfProductDepartment)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsStockAPI/ProductCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsStockAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsStockAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProductCategory ProductCategoryList(ProductCategorySearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("ProductCategoryList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfProductCategory)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ReferenceData {
        
        private int iDField;
        
        private string nameField;
        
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class TrackableFormats {
        
        private int objectIDField;
        
        private string nameField;
        
        private string descriptionField;
        
        private ReferenceData dataTypeField;
        
        private int typeIDField;
        
        private string trackableFormatTypeField;
        
        private string dataTypeNameField;
        
        private int minLengthField;
        
        private int maxLengthField;
        
        private bool isEnteredAtPOSField;
        
        private ObjectState objectStateField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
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
        public string Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData DataType {
            get {
                return this.dataTypeField;
            }
            set {
                this.dataTypeField = value;
            }
        }
        
        /// <remarks/>
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public string TrackableFormatType {
            get {
                return this.trackableFormatTypeField;
            }
            set {
                this.trackableFormatTypeField = value;
            }
        }
        
        /// <remarks/>
        public string DataTypeName {
            get {
                return this.dataTypeNameField;
            }
            set {
                this.dataTypeNameField = value;
            }
        }
        
        /// <remarks/>
        public int MinLength {
            get {
                return this.minLengthField;
            }
            set {
                this.minLengthField = value;
            }
        }
        
        /// <remarks/>
        public int MaxLength {
            get {
                return this.maxLengthField;
            }
            set {
                this.maxLengthField = value;
            }
        }
        
        /// <remarks/>
        public bool IsEnteredAtPOS {
            get {
                return this.isEnteredAtPOSField;
            }
            set {
                this.isEnteredAtPOSField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class TrackableFormatsSearchParam {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ErrorResult {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ManufactureError : ErrorResult {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductDepartmentError : ErrorResult {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductCategoryError : ErrorResult {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductError : ErrorResult {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class Manufacturer {
        
        private string nameField;
        
        private int iDField;
        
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
        public int ID {
            get {
                return this.iDField;
            }
            set {
                this.iDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductDepartment {
        
        private string nameField;
        
        private int objectIDField;
        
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
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductDepartmentSearchParam {
        
        private int productDepartmentIDField;
        
        private int productTypeIDField;
        
        /// <remarks/>
        public int ProductDepartmentID {
            get {
                return this.productDepartmentIDField;
            }
            set {
                this.productDepartmentIDField = value;
            }
        }
        
        /// <remarks/>
        public int ProductTypeID {
            get {
                return this.productTypeIDField;
            }
            set {
                this.productTypeIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductCategory {
        
        private string nameField;
        
        private int objectIDField;
        
        private ProductDepartment productDepartmentField;
        
        private int iDField;
        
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
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public ProductDepartment ProductDepartment {
            get {
                return this.productDepartmentField;
            }
            set {
                this.productDepartmentField = value;
            }
        }
        
        /// <remarks/>
        public int ID {
            get {
                return this.iDField;
            }
            set {
                this.iDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductCategorySearchParam {
        
        private int productTypeIDField;
        
        private int productCategoryIDField;
        
        private int networkIDField;
        
        /// <remarks/>
        public int ProductTypeID {
            get {
                return this.productTypeIDField;
            }
            set {
                this.productTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int ProductCategoryID {
            get {
                return this.productCategoryIDField;
            }
            set {
                this.productCategoryIDField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductTemplate : Product {
        
        private string additionalProductSuppliersField;
        
        private string additionalSupplierProductCodesField;
        
        private string assessmentCodeField;
        
        private string assessmentRatingField;
        
        private string barcodesField;
        
        private string costAccountCodeNameField;
        
        private int countryIDField;
        
        private int createdUserIDField;
        
        private decimal defaultProductSupplierPurchasePriceField;
        
        private string defaultSupplierProductCodeField;
        
        private System.DateTime effectiveDateField;
        
        private bool excludeFromForecastField;
        
        private bool excludeFromKeyIndicatorField;
        
        private string handsetOptionField;
        
        private bool isActiveField;
        
        private bool isActiveAdditionalProductSupplier1Field;
        
        private bool isActiveAdditionalProductSupplier2Field;
        
        private bool isActiveAdditionalProductSupplier3Field;
        
        private bool isActiveAdditionalProductSupplier4Field;
        
        private bool isImportProductFinancialDetailsField;
        
        private bool isOwnProductField;
        
        private bool isSharerTariffField;
        
        private string makeField;
        
        private Manufacturer manufacturerField;
        
        private int maximumQuantityField;
        
        private int minimumQuantityField;
        
        private string modelField;
        
        private decimal monthlyChargeField;
        
        private int objectIDField;
        
        private ProductCategory productCategoryField;
        
        private ProductCategory[] productCategoryListField;
        
        private ProductDepartment[] productDepartmentListField;
        
        private string productDescriptionField;
        
        private string productSupplierPurchasePrice1Field;
        
        private string productSupplierPurchasePrice2Field;
        
        private string productSupplierPurchasePrice3Field;
        
        private string productSupplierPurchasePrice4Field;
        
        private int reorderQuantityField;
        
        private string salesAccountCodeNameField;
        
        private decimal sellingPriceField;
        
        private int siteIDField;
        
        private ReferenceData bonusBandField;
        
        private ReferenceData productClassField;
        
        private ReferenceData replenishingFormulaField;
        
        private ReferenceData tariffProfitabilityField;
        
        private Supplier defaultSupplierField;
        
        private Manufacturer[] manufactureListField;
        
        private ProductTemplate[] productListField;
        
        private bool displayManufacturerField;
        
        private bool displayProductCategoryField;
        
        private bool displayProductDepartmentField;
        
        private bool displayProductFinancialDetailsField;
        
        /// <remarks/>
        public string AdditionalProductSuppliers {
            get {
                return this.additionalProductSuppliersField;
            }
            set {
                this.additionalProductSuppliersField = value;
            }
        }
        
        /// <remarks/>
        public string AdditionalSupplierProductCodes {
            get {
                return this.additionalSupplierProductCodesField;
            }
            set {
                this.additionalSupplierProductCodesField = value;
            }
        }
        
        /// <remarks/>
        public string AssessmentCode {
            get {
                return this.assessmentCodeField;
            }
            set {
                this.assessmentCodeField = value;
            }
        }
        
        /// <remarks/>
        public string AssessmentRating {
            get {
                return this.assessmentRatingField;
            }
            set {
                this.assessmentRatingField = value;
            }
        }
        
        /// <remarks/>
        public string Barcodes {
            get {
                return this.barcodesField;
            }
            set {
                this.barcodesField = value;
            }
        }
        
        /// <remarks/>
        public string CostAccountCodeName {
            get {
                return this.costAccountCodeNameField;
            }
            set {
                this.costAccountCodeNameField = value;
            }
        }
        
        /// <remarks/>
        public int CountryID {
            get {
                return this.countryIDField;
            }
            set {
                this.countryIDField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal DefaultProductSupplierPurchasePrice {
            get {
                return this.defaultProductSupplierPurchasePriceField;
            }
            set {
                this.defaultProductSupplierPurchasePriceField = value;
            }
        }
        
        /// <remarks/>
        public string DefaultSupplierProductCode {
            get {
                return this.defaultSupplierProductCodeField;
            }
            set {
                this.defaultSupplierProductCodeField = value;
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
        public bool ExcludeFromForecast {
            get {
                return this.excludeFromForecastField;
            }
            set {
                this.excludeFromForecastField = value;
            }
        }
        
        /// <remarks/>
        public bool ExcludeFromKeyIndicator {
            get {
                return this.excludeFromKeyIndicatorField;
            }
            set {
                this.excludeFromKeyIndicatorField = value;
            }
        }
        
        /// <remarks/>
        public string HandsetOption {
            get {
                return this.handsetOptionField;
            }
            set {
                this.handsetOptionField = value;
            }
        }
        
        /// <remarks/>
        public bool IsActive {
            get {
                return this.isActiveField;
            }
            set {
                this.isActiveField = value;
            }
        }
        
        /// <remarks/>
        public bool IsActiveAdditionalProductSupplier1 {
            get {
                return this.isActiveAdditionalProductSupplier1Field;
            }
            set {
                this.isActiveAdditionalProductSupplier1Field = value;
            }
        }
        
        /// <remarks/>
        public bool IsActiveAdditionalProductSupplier2 {
            get {
                return this.isActiveAdditionalProductSupplier2Field;
            }
            set {
                this.isActiveAdditionalProductSupplier2Field = value;
            }
        }
        
        /// <remarks/>
        public bool IsActiveAdditionalProductSupplier3 {
            get {
                return this.isActiveAdditionalProductSupplier3Field;
            }
            set {
                this.isActiveAdditionalProductSupplier3Field = value;
            }
        }
        
        /// <remarks/>
        public bool IsActiveAdditionalProductSupplier4 {
            get {
                return this.isActiveAdditionalProductSupplier4Field;
            }
            set {
                this.isActiveAdditionalProductSupplier4Field = value;
            }
        }
        
        /// <remarks/>
        public bool IsImportProductFinancialDetails {
            get {
                return this.isImportProductFinancialDetailsField;
            }
            set {
                this.isImportProductFinancialDetailsField = value;
            }
        }
        
        /// <remarks/>
        public bool IsOwnProduct {
            get {
                return this.isOwnProductField;
            }
            set {
                this.isOwnProductField = value;
            }
        }
        
        /// <remarks/>
        public bool IsSharerTariff {
            get {
                return this.isSharerTariffField;
            }
            set {
                this.isSharerTariffField = value;
            }
        }
        
        /// <remarks/>
        public string Make {
            get {
                return this.makeField;
            }
            set {
                this.makeField = value;
            }
        }
        
        /// <remarks/>
        public Manufacturer Manufacturer {
            get {
                return this.manufacturerField;
            }
            set {
                this.manufacturerField = value;
            }
        }
        
        /// <remarks/>
        public int MaximumQuantity {
            get {
                return this.maximumQuantityField;
            }
            set {
                this.maximumQuantityField = value;
            }
        }
        
        /// <remarks/>
        public int MinimumQuantity {
            get {
                return this.minimumQuantityField;
            }
            set {
                this.minimumQuantityField = value;
            }
        }
        
        /// <remarks/>
        public string Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
        
        /// <remarks/>
        public decimal MonthlyCharge {
            get {
                return this.monthlyChargeField;
            }
            set {
                this.monthlyChargeField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public ProductCategory ProductCategory {
            get {
                return this.productCategoryField;
            }
            set {
                this.productCategoryField = value;
            }
        }
        
        /// <remarks/>
        public ProductCategory[] ProductCategoryList {
            get {
                return this.productCategoryListField;
            }
            set {
                this.productCategoryListField = value;
            }
        }
        
        /// <remarks/>
        public ProductDepartment[] ProductDepartmentList {
            get {
                return this.productDepartmentListField;
            }
            set {
                this.productDepartmentListField = value;
            }
        }
        
        /// <remarks/>
        public string ProductDescription {
            get {
                return this.productDescriptionField;
            }
            set {
                this.productDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public string ProductSupplierPurchasePrice1 {
            get {
                return this.productSupplierPurchasePrice1Field;
            }
            set {
                this.productSupplierPurchasePrice1Field = value;
            }
        }
        
        /// <remarks/>
        public string ProductSupplierPurchasePrice2 {
            get {
                return this.productSupplierPurchasePrice2Field;
            }
            set {
                this.productSupplierPurchasePrice2Field = value;
            }
        }
        
        /// <remarks/>
        public string ProductSupplierPurchasePrice3 {
            get {
                return this.productSupplierPurchasePrice3Field;
            }
            set {
                this.productSupplierPurchasePrice3Field = value;
            }
        }
        
        /// <remarks/>
        public string ProductSupplierPurchasePrice4 {
            get {
                return this.productSupplierPurchasePrice4Field;
            }
            set {
                this.productSupplierPurchasePrice4Field = value;
            }
        }
        
        /// <remarks/>
        public int ReorderQuantity {
            get {
                return this.reorderQuantityField;
            }
            set {
                this.reorderQuantityField = value;
            }
        }
        
        /// <remarks/>
        public string SalesAccountCodeName {
            get {
                return this.salesAccountCodeNameField;
            }
            set {
                this.salesAccountCodeNameField = value;
            }
        }
        
        /// <remarks/>
        public decimal SellingPrice {
            get {
                return this.sellingPriceField;
            }
            set {
                this.sellingPriceField = value;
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
        public ReferenceData BonusBand {
            get {
                return this.bonusBandField;
            }
            set {
                this.bonusBandField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ProductClass {
            get {
                return this.productClassField;
            }
            set {
                this.productClassField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ReplenishingFormula {
            get {
                return this.replenishingFormulaField;
            }
            set {
                this.replenishingFormulaField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData TariffProfitability {
            get {
                return this.tariffProfitabilityField;
            }
            set {
                this.tariffProfitabilityField = value;
            }
        }
        
        /// <remarks/>
        public Supplier DefaultSupplier {
            get {
                return this.defaultSupplierField;
            }
            set {
                this.defaultSupplierField = value;
            }
        }
        
        /// <remarks/>
        public Manufacturer[] ManufactureList {
            get {
                return this.manufactureListField;
            }
            set {
                this.manufactureListField = value;
            }
        }
        
        /// <remarks/>
        public ProductTemplate[] ProductList {
            get {
                return this.productListField;
            }
            set {
                this.productListField = value;
            }
        }
        
        /// <remarks/>
        public bool DisplayManufacturer {
            get {
                return this.displayManufacturerField;
            }
            set {
                this.displayManufacturerField = value;
            }
        }
        
        /// <remarks/>
        public bool DisplayProductCategory {
            get {
                return this.displayProductCategoryField;
            }
            set {
                this.displayProductCategoryField = value;
            }
        }
        
        /// <remarks/>
        public bool DisplayProductDepartment {
            get {
                return this.displayProductDepartmentField;
            }
            set {
                this.displayProductDepartmentField = value;
            }
        }
        
        /// <remarks/>
        public bool DisplayProductFinancialDetails {
            get {
                return this.displayProductFinancialDetailsField;
            }
            set {
                this.displayProductFinancialDetailsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class ProductTemplateSearchParam {
        
        private int siteIDField;
        
        private int[] productIDsField;
        
        private int optionField;
        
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
        public int[] ProductIDs {
            get {
                return this.productIDsField;
            }
            set {
                this.productIDsField = value;
            }
        }
        
        /// <remarks/>
        public int Option {
            get {
                return this.optionField;
            }
            set {
                this.optionField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class BusinessObjectOutOfErrorResult {
        
        private ErrorResult[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ErrorResult[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class BusinessObjectOutOfTrackableFormats {
        
        private TrackableFormats[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public TrackableFormats[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class BusinessObjectOutOfReferenceData {
        
        private ReferenceData[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ReferenceData[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class BusinessObjectOutOfProductTemplate {
        
        private ProductTemplate[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProductTemplate[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class BusinessObjectOutOfProductDepartment {
        
        private ProductDepartment[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProductDepartment[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class BusinessObjectOutOfProductCategory {
        
        private ProductCategory[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProductCategory[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class Supplier {
        
        private int objectIDField;
        
        private string supplierNameField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public string SupplierName {
            get {
                return this.supplierNameField;
            }
            set {
                this.supplierNameField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsStockAPI")]
    public partial class Product {
        
        private string productCodeField;
        
        private string productNameField;
        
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
        public string ProductName {
            get {
                return this.productNameField;
            }
            set {
                this.productNameField = value;
            }
        }
    }
}
