// Client proxy of the wsPriceBookAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsPriceBookAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="PriceBookServiceSoap", Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public PriceBookService() {
            this.Url = "http://localhost/calritroservices/wsPriceBookAPI.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBook PriceBookList(PriceBookSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBook)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/NetworkProductCategoryCommissionElementList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCommissionStructure NetworkProductCategoryCommissionElementList(NetworkProductCategoryCommissionElementSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("NetworkProductCategoryCommissionElementList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCommissionStructure)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookSave", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBook PriceBookSave(PriceBook pPriceBook, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookSave", new object[] {
                        pPriceBook,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBook)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookSelect", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBook PriceBookSelect(PriceBookSelectParam pSelectParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookSelect", new object[] {
                        pSelectParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBook)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCommission PriceBookCommissionList(PriceBookCommissionSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookCommissionList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCommission)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookCommissionDefaultValueCalculate", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfBoolean PriceBookCommissionDefaultValueCalculate(PriceBookCommissionDefaultValueCalculateParam pPriceBook, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookCommissionDefaultValueCalculate", new object[] {
                        pPriceBook,
                        pAuthentication});
            return ((BusinessObjectOutOfBoolean)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/CopyPriceBookCommission", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfBoolean CopyPriceBookCommission(CopyPriceBookCommissionParam pCopyPriceBookCommissionParam, Authentication pAuthentication) {
            object[] results = this.Invoke("CopyPriceBookCommission", new object[] {
                        pCopyPriceBookCommissionParam,
                        pAuthentication});
            return ((BusinessObjectOutOfBoolean)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/CopyPriceBookExistingCommission", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfInt32 CopyPriceBookExistingCommission(CopyPriceBookCommissionParam pCopyPriceBookCommissionParam, Authentication pAuthentication) {
            object[] results = this.Invoke("CopyPriceBookExistingCommission", new object[] {
                        pCopyPriceBookCommissionParam,
                        pAuthentication});
            return ((BusinessObjectOutOfInt32)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookCommissionSaveWithCompression", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCommission PriceBookCommissionSaveWithCompression(byte[] pPriceBookCommissionData, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookCommissionSaveWithCompression", new object[] {
                        pPriceBookCommissionData,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCommission)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookActivity PriceBookHistoryList(PriceBookHistorySearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookHistoryList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookActivity)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookProductList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCommission PriceBookProductList(PriceBookProductSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookProductList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCommission)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookHandsetTariffCombinationList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCommission PriceBookHandsetTariffCombinationList(PriceBookProductSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookHandsetTariffCombinationList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCommission)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookHandsetTariffList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookHandsetTariff PriceBookHandsetTariffList(PriceBookHandsetTariffSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookHandsetTariffList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookHandsetTariff)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/DealerPriceBookCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfDealerPriceBookCategory DealerPriceBookCategoryList(DealerPriceBookCategorySearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("DealerPriceBookCategoryList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfDealerPriceBookCategory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/DealerPriceBookCategorySaveWithCompression", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfDealerPriceBookCategory DealerPriceBookCategorySaveWithCompression(byte[] pDealerPriceBookCategoryData, Authentication pAuthentication) {
            object[] results = this.Invoke("DealerPriceBookCategorySaveWithCompression", new object[] {
                        pDealerPriceBookCategoryData,
                        pAuthentication});
            return ((BusinessObjectOutOfDealerPriceBookCategory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/ApplicationPriceBookCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfApplicationPriceBookCategory ApplicationPriceBookCategoryList(ApplicationPriceBookCategorySearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("ApplicationPriceBookCategoryList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfApplicationPriceBookCategory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/ApplicationPriceBookCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfApplicationPriceBookCategory ApplicationPriceBookCategorySave(ApplicationPriceBookCategory[] pApplicationPriceBookCategoryList, Authentication pAuthentication) {
            object[] results = this.Invoke("ApplicationPriceBookCategorySave", new object[] {
                        pApplicationPriceBookCategoryList,
                        pAuthentication});
            return ((BusinessObjectOutOfApplicationPriceBookCategory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCategory PriceBookCategoryList(PriceBookCategorySearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookCategoryList", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCategory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/PriceBookCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPriceBookCategory PriceBookCategorySave(PriceBookCategory[] pPriceBookCategoryList, Authentication pAuthentication) {
            object[] results = this.Invoke("PriceBookCategorySave", new object[] {
                        pPriceBookCategoryList,
                        pAuthentication});
            return ((BusinessObjectOutOfPriceBookCategory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/SellingPriceBookProductList", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfSellingPriceBookStructure SellingPriceBookProductList(PriceBookSelectParam pSelectParam, Authentication pAuthentication) {
            object[] results = this.Invoke("SellingPriceBookProductList", new object[] {
                        pSelectParam,
                        pAuthentication});
            return ((BusinessObjectOutOfSellingPriceBookStructure)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsPriceBookAPI/SellingPriceBookProductSave", RequestNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsPriceBookAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfSellingPriceBookStructure SellingPriceBookProductSave(SellingPriceBookStructure[] pSellingPriceBookStructureList, Authentication pAuthentication) {
            object[] results = this.Invoke("SellingPriceBookProductSave", new object[] {
                        pSellingPriceBookStructureList,
                        pAuthentication});
            return ((BusinessObjectOutOfSellingPriceBookStructure)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBook {
        
        private bool isPublishedField;
        
        private string priceBookNameField;
        
        private int createdUserIDField;
        
        private System.DateTime effectiveDateField;
        
        private bool isActiveField;
        
        private int lastUpdatedUserIDField;
        
        private ObjectState objectStateField;
        
        private int priceBookCategoryIDField;
        
        private PriceBookCommissionStructure[] priceBookCommissionStructuresField;
        
        private PriceBookConnectionType[] priceBookConnectionTypesField;
        
        private int priceBookTypeIDField;
        
        private SellingPriceBookStructure[] sellingPriceBookStructuresField;
        
        private int networkIDField;
        
        private byte[] sellingPriceBookStructureByteField;
        
        private long objectIDField;
        
        /// <remarks/>
        public bool IsPublished {
            get {
                return this.isPublishedField;
            }
            set {
                this.isPublishedField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookName {
            get {
                return this.priceBookNameField;
            }
            set {
                this.priceBookNameField = value;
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
        public System.DateTime EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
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
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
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
        
        /// <remarks/>
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public PriceBookCommissionStructure[] PriceBookCommissionStructures {
            get {
                return this.priceBookCommissionStructuresField;
            }
            set {
                this.priceBookCommissionStructuresField = value;
            }
        }
        
        /// <remarks/>
        public PriceBookConnectionType[] PriceBookConnectionTypes {
            get {
                return this.priceBookConnectionTypesField;
            }
            set {
                this.priceBookConnectionTypesField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookTypeID {
            get {
                return this.priceBookTypeIDField;
            }
            set {
                this.priceBookTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public SellingPriceBookStructure[] SellingPriceBookStructures {
            get {
                return this.sellingPriceBookStructuresField;
            }
            set {
                this.sellingPriceBookStructuresField = value;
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
        public byte[] SellingPriceBookStructureByte {
            get {
                return this.sellingPriceBookStructureByteField;
            }
            set {
                this.sellingPriceBookStructureByteField = value;
            }
        }
        
        /// <remarks/>
        public long ObjectID {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookSearchParam {
        
        private bool isEffectiveFromField;
        
        private bool isOnlyActiveField;
        
        private bool isShowAllField;
        
        private int networkIDField;
        
        private int priceBookCategoryIDField;
        
        private string priceBookNameField;
        
        private int priceBookTypeIDField;
        
        private System.DateTime effectiveFromField;
        
        /// <remarks/>
        public bool IsEffectiveFrom {
            get {
                return this.isEffectiveFromField;
            }
            set {
                this.isEffectiveFromField = value;
            }
        }
        
        /// <remarks/>
        public bool IsOnlyActive {
            get {
                return this.isOnlyActiveField;
            }
            set {
                this.isOnlyActiveField = value;
            }
        }
        
        /// <remarks/>
        public bool IsShowAll {
            get {
                return this.isShowAllField;
            }
            set {
                this.isShowAllField = value;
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
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookName {
            get {
                return this.priceBookNameField;
            }
            set {
                this.priceBookNameField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookTypeID {
            get {
                return this.priceBookTypeIDField;
            }
            set {
                this.priceBookTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EffectiveFrom {
            get {
                return this.effectiveFromField;
            }
            set {
                this.effectiveFromField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookSelectParam {
        
        private bool isCategoryWiseField;
        
        private bool isDefaultSelectField;
        
        private bool isExistingField;
        
        private bool isWithConnectionTypesField;
        
        private bool isWithSellingPriceStructureField;
        
        private bool isWithStructureField;
        
        private int priceBookCategoryIDField;
        
        private System.DateTime priceBookEffectiveDateField;
        
        private int priceBookTypeIDField;
        
        private int productIDField;
        
        private long priceBookIDField;
        
        /// <remarks/>
        public bool IsCategoryWise {
            get {
                return this.isCategoryWiseField;
            }
            set {
                this.isCategoryWiseField = value;
            }
        }
        
        /// <remarks/>
        public bool IsDefaultSelect {
            get {
                return this.isDefaultSelectField;
            }
            set {
                this.isDefaultSelectField = value;
            }
        }
        
        /// <remarks/>
        public bool IsExisting {
            get {
                return this.isExistingField;
            }
            set {
                this.isExistingField = value;
            }
        }
        
        /// <remarks/>
        public bool IsWithConnectionTypes {
            get {
                return this.isWithConnectionTypesField;
            }
            set {
                this.isWithConnectionTypesField = value;
            }
        }
        
        /// <remarks/>
        public bool IsWithSellingPriceStructure {
            get {
                return this.isWithSellingPriceStructureField;
            }
            set {
                this.isWithSellingPriceStructureField = value;
            }
        }
        
        /// <remarks/>
        public bool IsWithStructure {
            get {
                return this.isWithStructureField;
            }
            set {
                this.isWithStructureField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime PriceBookEffectiveDate {
            get {
                return this.priceBookEffectiveDateField;
            }
            set {
                this.priceBookEffectiveDateField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookTypeID {
            get {
                return this.priceBookTypeIDField;
            }
            set {
                this.priceBookTypeIDField = value;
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
        public long PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookCommission {
        
        private decimal commissionValueField;
        
        private System.DateTime effectiveDateField;
        
        private string priceBookCommissionElementNameField;
        
        private int productIDField;
        
        private string productNameField;
        
        private int createdUserIDField;
        
        private int handsetCategoryIDField;
        
        private System.DateTime handsetCreatedDateField;
        
        private int handsetDepartmentIDField;
        
        private string handsetNameField;
        
        private int handsetProductIDField;
        
        private bool isHandsetActiveField;
        
        private bool isProductActiveField;
        
        private ObjectState objectStateField;
        
        private int ownerIDField;
        
        private int priceBookCategoryIDField;
        
        private int productCategoryIDField;
        
        private string productCodeField;
        
        private System.DateTime productCreatedDateField;
        
        private int productDepartmentIDField;
        
        private int handsetClassIDField;
        
        private int handsetSupplierIDField;
        
        private Calritro.View.Common.wsUtilityAPI.ReferenceData priceBookField;
        
        /// <remarks/>
        public decimal CommissionValue {
            get {
                return this.commissionValueField;
            }
            set {
                this.commissionValueField = value;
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
        public string PriceBookCommissionElementName {
            get {
                return this.priceBookCommissionElementNameField;
            }
            set {
                this.priceBookCommissionElementNameField = value;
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
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public int HandsetCategoryID {
            get {
                return this.handsetCategoryIDField;
            }
            set {
                this.handsetCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime HandsetCreatedDate {
            get {
                return this.handsetCreatedDateField;
            }
            set {
                this.handsetCreatedDateField = value;
            }
        }
        
        /// <remarks/>
        public int HandsetDepartmentID {
            get {
                return this.handsetDepartmentIDField;
            }
            set {
                this.handsetDepartmentIDField = value;
            }
        }
        
        /// <remarks/>
        public string HandsetName {
            get {
                return this.handsetNameField;
            }
            set {
                this.handsetNameField = value;
            }
        }
        
        /// <remarks/>
        public int HandsetProductID {
            get {
                return this.handsetProductIDField;
            }
            set {
                this.handsetProductIDField = value;
            }
        }
        
        /// <remarks/>
        public bool IsHandsetActive {
            get {
                return this.isHandsetActiveField;
            }
            set {
                this.isHandsetActiveField = value;
            }
        }
        
        /// <remarks/>
        public bool IsProductActive {
            get {
                return this.isProductActiveField;
            }
            set {
                this.isProductActiveField = value;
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
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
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
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ProductCreatedDate {
            get {
                return this.productCreatedDateField;
            }
            set {
                this.productCreatedDateField = value;
            }
        }
        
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
        public int HandsetClassID {
            get {
                return this.handsetClassIDField;
            }
            set {
                this.handsetClassIDField = value;
            }
        }
        
        /// <remarks/>
        public int HandsetSupplierID {
            get {
                return this.handsetSupplierIDField;
            }
            set {
                this.handsetSupplierIDField = value;
            }
        }
        
        /// <remarks/>
        public Calritro.View.Common.wsUtilityAPI.ReferenceData PriceBook {
            get {
                return this.priceBookField;
            }
            set {
                this.priceBookField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookCommissionSearchParam {
        
        private bool isCombinationValueField;
        
        private bool isOnlyActiveField;
        
        private int priceBookIDField;
        
        private int productIDField;
        
        /// <remarks/>
        public bool IsCombinationValue {
            get {
                return this.isCombinationValueField;
            }
            set {
                this.isCombinationValueField = value;
            }
        }
        
        /// <remarks/>
        public bool IsOnlyActive {
            get {
                return this.isOnlyActiveField;
            }
            set {
                this.isOnlyActiveField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookCommissionStructure {
        
        private string commissionElementNameField;
        
        private int commissionElementTypeIDField;
        
        private decimal commissionMarginField;
        
        private int commissionMarginTypeIDField;
        
        private int commissionRetentionRuleIDField;
        
        private int createdUserIDField;
        
        private bool isClawbackWhenDisconnectedField;
        
        private bool isIncludedToGPField;
        
        private bool isPayBeforeNetworGPCommissionReceivedField;
        
        private bool isPayBeforeNetworkCommissionReceivedField;
        
        private bool isPayRegardlessOfCommissionReceivedField;
        
        private int lastUpdatedUserIDField;
        
        private int networkProductCategoryCommissionElementIDField;
        
        private string networkProductCategoryCommissionElementNameField;
        
        private int objectIDField;
        
        private ObjectState objectStateField;
        
        private int ownerTypeIDField;
        
        private int productCategoryIDField;
        
        private string productCategoryNameField;
        
        private int productDepartmentIDField;
        
        private int typeIDField;
        
        private Calritro.View.Common.wsUtilityAPI.ReferenceData statusField;
        
        private int serialNumberField;
        
        private int advanceDurationField;
        
        private int paymentDueAfterField;
        
        /// <remarks/>
        public string CommissionElementName {
            get {
                return this.commissionElementNameField;
            }
            set {
                this.commissionElementNameField = value;
            }
        }
        
        /// <remarks/>
        public int CommissionElementTypeID {
            get {
                return this.commissionElementTypeIDField;
            }
            set {
                this.commissionElementTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal CommissionMargin {
            get {
                return this.commissionMarginField;
            }
            set {
                this.commissionMarginField = value;
            }
        }
        
        /// <remarks/>
        public int CommissionMarginTypeID {
            get {
                return this.commissionMarginTypeIDField;
            }
            set {
                this.commissionMarginTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int CommissionRetentionRuleID {
            get {
                return this.commissionRetentionRuleIDField;
            }
            set {
                this.commissionRetentionRuleIDField = value;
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
        public bool IsClawbackWhenDisconnected {
            get {
                return this.isClawbackWhenDisconnectedField;
            }
            set {
                this.isClawbackWhenDisconnectedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsIncludedToGP {
            get {
                return this.isIncludedToGPField;
            }
            set {
                this.isIncludedToGPField = value;
            }
        }
        
        /// <remarks/>
        public bool IsPayBeforeNetworGPCommissionReceived {
            get {
                return this.isPayBeforeNetworGPCommissionReceivedField;
            }
            set {
                this.isPayBeforeNetworGPCommissionReceivedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsPayBeforeNetworkCommissionReceived {
            get {
                return this.isPayBeforeNetworkCommissionReceivedField;
            }
            set {
                this.isPayBeforeNetworkCommissionReceivedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsPayRegardlessOfCommissionReceived {
            get {
                return this.isPayRegardlessOfCommissionReceivedField;
            }
            set {
                this.isPayRegardlessOfCommissionReceivedField = value;
            }
        }
        
        /// <remarks/>
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
            }
        }
        
        /// <remarks/>
        public int NetworkProductCategoryCommissionElementID {
            get {
                return this.networkProductCategoryCommissionElementIDField;
            }
            set {
                this.networkProductCategoryCommissionElementIDField = value;
            }
        }
        
        /// <remarks/>
        public string NetworkProductCategoryCommissionElementName {
            get {
                return this.networkProductCategoryCommissionElementNameField;
            }
            set {
                this.networkProductCategoryCommissionElementNameField = value;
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
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerTypeID {
            get {
                return this.ownerTypeIDField;
            }
            set {
                this.ownerTypeIDField = value;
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
        public string ProductCategoryName {
            get {
                return this.productCategoryNameField;
            }
            set {
                this.productCategoryNameField = value;
            }
        }
        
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
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public Calritro.View.Common.wsUtilityAPI.ReferenceData Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
            }
        }
        
        /// <remarks/>
        public int AdvanceDuration {
            get {
                return this.advanceDurationField;
            }
            set {
                this.advanceDurationField = value;
            }
        }
        
        /// <remarks/>
        public int PaymentDueAfter {
            get {
                return this.paymentDueAfterField;
            }
            set {
                this.paymentDueAfterField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookCommissionDefaultValueCalculateParam {
        
        private int connectionTypeIDField;
        
        private int departmentIDField;
        
        private System.DateTime effectiveDateField;
        
        private int employeeIDField;
        
        private int networkIDField;
        
        private int priceBookIDField;
        
        private int productCategoryIDField;
        
        /// <remarks/>
        public int ConnectionTypeID {
            get {
                return this.connectionTypeIDField;
            }
            set {
                this.connectionTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int DepartmentID {
            get {
                return this.departmentIDField;
            }
            set {
                this.departmentIDField = value;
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
        public int EmployeeID {
            get {
                return this.employeeIDField;
            }
            set {
                this.employeeIDField = value;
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
        public int PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class NetworkProductCategoryCommissionElementSearchParam {
        
        private System.DateTime effectiveDateField;
        
        private bool isMigrationField;
        
        private bool isNewField;
        
        private bool isPrepayField;
        
        private bool isUpgradeField;
        
        private int networkIDField;
        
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
        public bool IsMigration {
            get {
                return this.isMigrationField;
            }
            set {
                this.isMigrationField = value;
            }
        }
        
        /// <remarks/>
        public bool IsNew {
            get {
                return this.isNewField;
            }
            set {
                this.isNewField = value;
            }
        }
        
        /// <remarks/>
        public bool IsPrepay {
            get {
                return this.isPrepayField;
            }
            set {
                this.isPrepayField = value;
            }
        }
        
        /// <remarks/>
        public bool IsUpgrade {
            get {
                return this.isUpgradeField;
            }
            set {
                this.isUpgradeField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class CopyPriceBookCommissionParam {
        
        private int copyPriceBookIDField;
        
        private int employeeIDField;
        
        private bool isCopyExistingCommissionField;
        
        private int priceBookCategoryIDField;
        
        private int priceBookIDField;
        
        private string priceBookNameField;
        
        private System.DateTime effectiveFromField;
        
        /// <remarks/>
        public int CopyPriceBookID {
            get {
                return this.copyPriceBookIDField;
            }
            set {
                this.copyPriceBookIDField = value;
            }
        }
        
        /// <remarks/>
        public int EmployeeID {
            get {
                return this.employeeIDField;
            }
            set {
                this.employeeIDField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCopyExistingCommission {
            get {
                return this.isCopyExistingCommissionField;
            }
            set {
                this.isCopyExistingCommissionField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookName {
            get {
                return this.priceBookNameField;
            }
            set {
                this.priceBookNameField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EffectiveFrom {
            get {
                return this.effectiveFromField;
            }
            set {
                this.effectiveFromField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookActivity {
        
        private string commentField;
        
        private System.DateTime createdDateField;
        
        private int createdUserIDField;
        
        /// <remarks/>
        public string Comment {
            get {
                return this.commentField;
            }
            set {
                this.commentField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime CreatedDate {
            get {
                return this.createdDateField;
            }
            set {
                this.createdDateField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookHistorySearchParam {
        
        private int priceBookIDField;
        
        private int priceBookTypeIDField;
        
        /// <remarks/>
        public int PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookTypeID {
            get {
                return this.priceBookTypeIDField;
            }
            set {
                this.priceBookTypeIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookProductSearchParam {
        
        private bool isOnlyExistingField;
        
        private int priceBookIDField;
        
        /// <remarks/>
        public bool IsOnlyExisting {
            get {
                return this.isOnlyExistingField;
            }
            set {
                this.isOnlyExistingField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookHandsetTariff {
        
        private PriceBookCommission[] tariffListField;
        
        private PriceBookCommission[] handsetListField;
        
        /// <remarks/>
        public PriceBookCommission[] TariffList {
            get {
                return this.tariffListField;
            }
            set {
                this.tariffListField = value;
            }
        }
        
        /// <remarks/>
        public PriceBookCommission[] HandsetList {
            get {
                return this.handsetListField;
            }
            set {
                this.handsetListField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookHandsetTariffSearchParam {
        
        private bool isOnlyActiveField;
        
        private int priceBookIDField;
        
        /// <remarks/>
        public bool IsOnlyActive {
            get {
                return this.isOnlyActiveField;
            }
            set {
                this.isOnlyActiveField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookID {
            get {
                return this.priceBookIDField;
            }
            set {
                this.priceBookIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookConnectionType {
        
        private int connectionTypeIDField;
        
        private int networkIDField;
        
        private int objectIDField;
        
        private ObjectState objectStateField;
        
        /// <remarks/>
        public int ConnectionTypeID {
            get {
                return this.connectionTypeIDField;
            }
            set {
                this.connectionTypeIDField = value;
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
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookCategory {
        
        private int createdUserIDField;
        
        private bool isActiveField;
        
        private int lastUpdatedUserIDField;
        
        private int objectIDField;
        
        private ObjectState objectStateField;
        
        private string priceBookCategoryDescriptionField;
        
        private string priceBookCategoryNameField;
        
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
        public bool IsActive {
            get {
                return this.isActiveField;
            }
            set {
                this.isActiveField = value;
            }
        }
        
        /// <remarks/>
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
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
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookCategoryDescription {
            get {
                return this.priceBookCategoryDescriptionField;
            }
            set {
                this.priceBookCategoryDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookCategoryName {
            get {
                return this.priceBookCategoryNameField;
            }
            set {
                this.priceBookCategoryNameField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class PriceBookCategorySearchParam {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class DealerPriceBookCategory {
        
        private int priceBookCategoryIDField;
        
        private int createdUserIDField;
        
        private System.DateTime effectiveDateField;
        
        private int networkIDField;
        
        private int priceBookTypeIDField;
        
        private Calritro.View.Common.wsUtilityAPI.ReferenceData dealerField;
        
        /// <remarks/>
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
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
        public System.DateTime EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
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
        public int PriceBookTypeID {
            get {
                return this.priceBookTypeIDField;
            }
            set {
                this.priceBookTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public Calritro.View.Common.wsUtilityAPI.ReferenceData Dealer {
            get {
                return this.dealerField;
            }
            set {
                this.dealerField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class DealerPriceBookCategorySearchParam {
        
        private int accountManagerIDField;
        
        private int dealerCategoryIDField;
        
        private string dealerIDsField;
        
        private System.DateTime effectiveDateField;
        
        private bool isOnlyActiveField;
        
        private int networkIDField;
        
        private int priceBookCategoryIDField;
        
        private int priceBookTypeIDField;
        
        /// <remarks/>
        public int AccountManagerID {
            get {
                return this.accountManagerIDField;
            }
            set {
                this.accountManagerIDField = value;
            }
        }
        
        /// <remarks/>
        public int DealerCategoryID {
            get {
                return this.dealerCategoryIDField;
            }
            set {
                this.dealerCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public string DealerIDs {
            get {
                return this.dealerIDsField;
            }
            set {
                this.dealerIDsField = value;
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
        public bool IsOnlyActive {
            get {
                return this.isOnlyActiveField;
            }
            set {
                this.isOnlyActiveField = value;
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
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public int PriceBookTypeID {
            get {
                return this.priceBookTypeIDField;
            }
            set {
                this.priceBookTypeIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class ApplicationPriceBookCategory {
        
        private Application applicationField;
        
        private System.DateTime effectiveDateField;
        
        private int priceBookCategoryIDField;
        
        /// <remarks/>
        public Application Application {
            get {
                return this.applicationField;
            }
            set {
                this.applicationField = value;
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
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class ApplicationPriceBookCategorySearchParam {
        
        private int applicationIDField;
        
        private System.DateTime effectiveDateField;
        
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
        public System.DateTime EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class Application {
        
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class SellingPriceBookStructure {
        
        private int createdUserIDField;
        
        private int lastUpdatedUserIDField;
        
        private int objectIDField;
        
        private ObjectState objectStateField;
        
        private int ownerTypeIDField;
        
        private decimal productAvgCostField;
        
        private int productCategoryIDField;
        
        private string productCodeField;
        
        private int productDefaultSupplierIDField;
        
        private int productDepartmentIDField;
        
        private int productIDField;
        
        private decimal productLastPurchasedPriceField;
        
        private string productNameField;
        
        private decimal productSellingPriceField;
        
        private int typeIDField;
        
        private bool isProductActiveField;
        
        private int ownerIDField;
        
        private int priceBookCategoryIDField;
        
        private System.DateTime priceBookEffectiveDateField;
        
        private System.DateTime productCreatedDateField;
        
        private Calritro.View.Common.wsUtilityAPI.ReferenceData statusField;
        
        private string priceBookCategoryNameField;
        
        private string priceBookNameField;
        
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
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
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
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerTypeID {
            get {
                return this.ownerTypeIDField;
            }
            set {
                this.ownerTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal ProductAvgCost {
            get {
                return this.productAvgCostField;
            }
            set {
                this.productAvgCostField = value;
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
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public int ProductDefaultSupplierID {
            get {
                return this.productDefaultSupplierIDField;
            }
            set {
                this.productDefaultSupplierIDField = value;
            }
        }
        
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
        public int ProductID {
            get {
                return this.productIDField;
            }
            set {
                this.productIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal ProductLastPurchasedPrice {
            get {
                return this.productLastPurchasedPriceField;
            }
            set {
                this.productLastPurchasedPriceField = value;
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
        public decimal ProductSellingPrice {
            get {
                return this.productSellingPriceField;
            }
            set {
                this.productSellingPriceField = value;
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
        public bool IsProductActive {
            get {
                return this.isProductActiveField;
            }
            set {
                this.isProductActiveField = value;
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
        public int PriceBookCategoryID {
            get {
                return this.priceBookCategoryIDField;
            }
            set {
                this.priceBookCategoryIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime PriceBookEffectiveDate {
            get {
                return this.priceBookEffectiveDateField;
            }
            set {
                this.priceBookEffectiveDateField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ProductCreatedDate {
            get {
                return this.productCreatedDateField;
            }
            set {
                this.productCreatedDateField = value;
            }
        }
        
        /// <remarks/>
        public Calritro.View.Common.wsUtilityAPI.ReferenceData Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookCategoryName {
            get {
                return this.priceBookCategoryNameField;
            }
            set {
                this.priceBookCategoryNameField = value;
            }
        }
        
        /// <remarks/>
        public string PriceBookName {
            get {
                return this.priceBookNameField;
            }
            set {
                this.priceBookNameField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfPriceBook {
        
        private PriceBook[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private int actualRecordsCountField;
        
        /// <remarks/>
        public PriceBook[] BusinessObjectList {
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
        
        /// <remarks/>
        public int ActualRecordsCount {
            get {
                return this.actualRecordsCountField;
            }
            set {
                this.actualRecordsCountField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfPriceBookCommission {
        
        private PriceBookCommission[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public PriceBookCommission[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfPriceBookCommissionStructure {
        
        private PriceBookCommissionStructure[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public PriceBookCommissionStructure[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfBoolean {
        
        private bool[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public bool[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfInt32 {
        
        private int[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public int[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfPriceBookActivity {
        
        private PriceBookActivity[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public PriceBookActivity[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfPriceBookHandsetTariff {
        
        private PriceBookHandsetTariff[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public PriceBookHandsetTariff[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfDealerPriceBookCategory {
        
        private DealerPriceBookCategory[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public DealerPriceBookCategory[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfApplicationPriceBookCategory {
        
        private ApplicationPriceBookCategory[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ApplicationPriceBookCategory[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfPriceBookCategory {
        
        private PriceBookCategory[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public PriceBookCategory[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsPriceBookAPI")]
    public partial class BusinessObjectOutOfSellingPriceBookStructure {
        
        private SellingPriceBookStructure[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public SellingPriceBookStructure[] BusinessObjectList {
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
