// Client proxy of the wsUtilityAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsUtilityAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="UtilityServiceSoap", Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class UtilityService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public UtilityService() {
            this.Url = "http://localhost/calritroservices/wsUtilityAPI.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ImportExportTemplatesSelect", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfImportExportTemplates ImportExportTemplatesSelect(ImportExportTemplates pImportExportTemplates, Authentication pAuthentication) {
            object[] results = this.Invoke("ImportExportTemplatesSelect", new object[] {
                        pImportExportTemplates,
                        pAuthentication});
            return ((BusinessObjectOutOfImportExportTemplates)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ExportFileColumnList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfExportFileColumn ExportFileColumnList(ExportFileTypeSelectParam pSelectParam, Authentication pAuthentication) {
            object[] results = this.Invoke("ExportFileColumnList", new object[] {
                        pSelectParam,
                        pAuthentication});
            return ((BusinessObjectOutOfExportFileColumn)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ProfileQuickLinkDataList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProfileQuickLinks ProfileQuickLinkDataList(ProfileSearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("ProfileQuickLinkDataList", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfProfileQuickLinks)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ProfileSearch", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProfile ProfileSearch(ProfileSearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("ProfileSearch", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfProfile)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ProfileDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProfileDetail ProfileDetailList(ProfileSearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("ProfileDetailList", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfProfileDetail)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/GetChannelConfigControls", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public ScreenFunctionDetail GetChannelConfigControls(Channel pChannel, Authentication pAuthentication) {
            object[] results = this.Invoke("GetChannelConfigControls", new object[] {
                        pChannel,
                        pAuthentication});
            return ((ScreenFunctionDetail)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ScreenFunctionGroupControlSave", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfScreenFunctionGroupControl ScreenFunctionGroupControlSave(ScreenFunctionGroupControl pScreenFunctionGroupControl, Authentication pAuthentication) {
            object[] results = this.Invoke("ScreenFunctionGroupControlSave", new object[] {
                        pScreenFunctionGroupControl,
                        pAuthentication});
            return ((BusinessObjectOutOfScreenFunctionGroupControl)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ExportFileTypeSelect", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfExportFileType ExportFileTypeSelect(ExportFileTypeSelectParam pSelectParam, Authentication pAuthentication) {
            object[] results = this.Invoke("ExportFileTypeSelect", new object[] {
                        pSelectParam,
                        pAuthentication});
            return ((BusinessObjectOutOfExportFileType)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ExportFileTypeSave", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfExportFileType ExportFileTypeSave(ExportFileType pExportFileType, Authentication pAuthentication) {
            object[] results = this.Invoke("ExportFileTypeSave", new object[] {
                        pExportFileType,
                        pAuthentication});
            return ((BusinessObjectOutOfExportFileType)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ImportExportTemplatesSave", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfImportExportTemplates ImportExportTemplatesSave(ImportExportTemplates[] pImportExportTemplatesList, Authentication pAuthentication) {
            object[] results = this.Invoke("ImportExportTemplatesSave", new object[] {
                        pImportExportTemplatesList,
                        pAuthentication});
            return ((BusinessObjectOutOfImportExportTemplates)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ImportFileSave", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfImportFile ImportFileSave(ImportFile pImportFile, Authentication pAuthentication) {
            object[] results = this.Invoke("ImportFileSave", new object[] {
                        pImportFile,
                        pAuthentication});
            return ((BusinessObjectOutOfImportFile)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/QuickLinkList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfQuickLink QuickLinkList(QuickLink pQuickLink, Authentication pAuthentication) {
            object[] results = this.Invoke("QuickLinkList", new object[] {
                        pQuickLink,
                        pAuthentication});
            return ((BusinessObjectOutOfQuickLink)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/QuickLinkSave", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfQuickLink QuickLinkSave(QuickLink[] pQuickLinkList, Authentication pAuthentication) {
            object[] results = this.Invoke("QuickLinkSave", new object[] {
                        pQuickLinkList,
                        pAuthentication});
            return ((BusinessObjectOutOfQuickLink)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/QuickLinkTypeParameterList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfQuickLinkTypeParameter QuickLinkTypeParameterList(QuickLinkTypeParameter pQuickLinkTypeParameter, Authentication pAuthentication) {
            object[] results = this.Invoke("QuickLinkTypeParameterList", new object[] {
                        pQuickLinkTypeParameter,
                        pAuthentication});
            return ((BusinessObjectOutOfQuickLinkTypeParameter)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ProfileSave", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProfile ProfileSave(Profile pProfile, Authentication pAuthentication) {
            object[] results = this.Invoke("ProfileSave", new object[] {
                        pProfile,
                        pAuthentication});
            return ((BusinessObjectOutOfProfile)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ProfileUserList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfProfileUser ProfileUserList(ProfileSearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("ProfileUserList", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfProfileUser)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ReferenceDataSelect", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfReferenceData ReferenceDataSelect(int[] pReferenceTypes, Authentication pAuthentication) {
            object[] results = this.Invoke("ReferenceDataSelect", new object[] {
                        pReferenceTypes,
                        pAuthentication});
            return ((BusinessObjectOutOfReferenceData)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsUtilityAPI/ApplicationList", RequestNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsUtilityAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfApplication ApplicationList(Authentication pAuthentication) {
            object[] results = this.Invoke("ApplicationList", new object[] {
                        pAuthentication});
            return ((BusinessObjectOutOfApplication)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public enum ReferenceType {
        
        /// <remarks/>
        DATA_TYPE,
        
        /// <remarks/>
        TRACKABLE_FORMAT_TYPE,
        
        /// <remarks/>
        QUICKLINK_TYPE,
        
        /// <remarks/>
        EXPORT_FILE_TYPE,
        
        /// <remarks/>
        PriceBookCategory=81,
        
        /// <remarks/>
        CommissionRule,
        
        /// <remarks/>
        Member,
        
        /// <remarks/>
        Distributors,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ReferenceData {
        
        private int iDField;
        
        private string nameField;
        
        private int dataTypeField;
        
        private int referenceDataIDField;
        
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
        
        /// <remarks/>
        public int ReferenceDataID {
            get {
                return this.referenceDataIDField;
            }
            set {
                this.referenceDataIDField = value;
            }
        }
        
        /// <remarks/>
        public enum RefDataType {
            ConnectionType,
            ProductDepartment,
            ProductCategory,
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ImportExportTemplates {
        
        private long objectIDField;
        
        private byte[] templateField;
        
        private ObjectState objectStateField;
        
        private System.DateTime lastUpdatedDateField;
        
        private int lastUpdatedUserIDField;
        
        private string templateNameField;
        
        /// <remarks/>
        public long ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public byte[] Template {
            get {
                return this.templateField;
            }
            set {
                this.templateField = value;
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
        public System.DateTime LastUpdatedDate {
            get {
                return this.lastUpdatedDateField;
            }
            set {
                this.lastUpdatedDateField = value;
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
        public string TemplateName {
            get {
                return this.templateNameField;
            }
            set {
                this.templateNameField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ExportFileTypeSelectParam {
        
        private int exportFileTypeIDField;
        
        private int objectIDField;
        
        /// <remarks/>
        public int ExportFileTypeID {
            get {
                return this.exportFileTypeIDField;
            }
            set {
                this.exportFileTypeIDField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ExportFileColumn {
        
        private int exportFileTypeIDField;
        
        private string orderSequenceField;
        
        /// <remarks/>
        public int ExportFileTypeID {
            get {
                return this.exportFileTypeIDField;
            }
            set {
                this.exportFileTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public string OrderSequence {
            get {
                return this.orderSequenceField;
            }
            set {
                this.orderSequenceField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ExportFileType {
        
        private ExportFileColumn[] exportFileColumnListField;
        
        private int exportFileFormatTypeIDField;
        
        private int exportFileTypeIDField;
        
        private System.DateTime lastUpdatedDateField;
        
        private int lastUpdatedUserIDField;
        
        private int objectIDField;
        
        /// <remarks/>
        public ExportFileColumn[] ExportFileColumnList {
            get {
                return this.exportFileColumnListField;
            }
            set {
                this.exportFileColumnListField = value;
            }
        }
        
        /// <remarks/>
        public int ExportFileFormatTypeID {
            get {
                return this.exportFileFormatTypeIDField;
            }
            set {
                this.exportFileFormatTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int ExportFileTypeID {
            get {
                return this.exportFileTypeIDField;
            }
            set {
                this.exportFileTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime LastUpdatedDate {
            get {
                return this.lastUpdatedDateField;
            }
            set {
                this.lastUpdatedDateField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ProfileSearchParams {
        
        private int profileIDField;
        
        private int userIDField;
        
        /// <remarks/>
        public int ProfileID {
            get {
                return this.profileIDField;
            }
            set {
                this.profileIDField = value;
            }
        }
        
        /// <remarks/>
        public int UserID {
            get {
                return this.userIDField;
            }
            set {
                this.userIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class Profile {
        
        private ProfileDetail[] profileDetailsField;
        
        private ProfileQuickLinks[] profileQuickLinksField;
        
        private ProfileUser[] profileUsersField;
        
        private string nameField;
        
        private ObjectState objectStateField;
        
        private int objectTypeIDField;
        
        private int profileIDField;
        
        /// <remarks/>
        public ProfileDetail[] ProfileDetails {
            get {
                return this.profileDetailsField;
            }
            set {
                this.profileDetailsField = value;
            }
        }
        
        /// <remarks/>
        public ProfileQuickLinks[] ProfileQuickLinks {
            get {
                return this.profileQuickLinksField;
            }
            set {
                this.profileQuickLinksField = value;
            }
        }
        
        /// <remarks/>
        public ProfileUser[] ProfileUsers {
            get {
                return this.profileUsersField;
            }
            set {
                this.profileUsersField = value;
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
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectTypeID {
            get {
                return this.objectTypeIDField;
            }
            set {
                this.objectTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int ProfileID {
            get {
                return this.profileIDField;
            }
            set {
                this.profileIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ProfileUser {
        
        private int userIDField;
        
        private string nameField;
        
        private int profileIDField;
        
        private ObjectState objectStateField;
        
        /// <remarks/>
        public int UserID {
            get {
                return this.userIDField;
            }
            set {
                this.userIDField = value;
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
        public int ProfileID {
            get {
                return this.profileIDField;
            }
            set {
                this.profileIDField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ProfileDetail {
        
        private ObjectState objectStateField;
        
        private int profileDetailIDField;
        
        private int profileIDField;
        
        private int profileOptionIDField;
        
        private string valueField;
        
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
        public int ProfileDetailID {
            get {
                return this.profileDetailIDField;
            }
            set {
                this.profileDetailIDField = value;
            }
        }
        
        /// <remarks/>
        public int ProfileID {
            get {
                return this.profileIDField;
            }
            set {
                this.profileIDField = value;
            }
        }
        
        /// <remarks/>
        public int ProfileOptionID {
            get {
                return this.profileOptionIDField;
            }
            set {
                this.profileOptionIDField = value;
            }
        }
        
        /// <remarks/>
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ProfileQuickLinks {
        
        private int profileIDField;
        
        private QuickLink[] quickLinkListField;
        
        private ObjectState objectStateField;
        
        private int quicklinkIDField;
        
        /// <remarks/>
        public int ProfileID {
            get {
                return this.profileIDField;
            }
            set {
                this.profileIDField = value;
            }
        }
        
        /// <remarks/>
        public QuickLink[] QuickLinkList {
            get {
                return this.quickLinkListField;
            }
            set {
                this.quickLinkListField = value;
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
        public int QuicklinkID {
            get {
                return this.quicklinkIDField;
            }
            set {
                this.quicklinkIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class QuickLink {
        
        private string functionKeyField;
        
        private int objectIDField;
        
        private QuickLinkParameter[] quickLinkParametersListField;
        
        private byte[] quicklinkIconField;
        
        private string quicklinkNameField;
        
        private string quicklinkShortcutKeyField;
        
        private int quicklinkTypeIDField;
        
        private int quicklinkIDField;
        
        /// <remarks/>
        public string FunctionKey {
            get {
                return this.functionKeyField;
            }
            set {
                this.functionKeyField = value;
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
        public QuickLinkParameter[] QuickLinkParametersList {
            get {
                return this.quickLinkParametersListField;
            }
            set {
                this.quickLinkParametersListField = value;
            }
        }
        
        /// <remarks/>
        public byte[] QuicklinkIcon {
            get {
                return this.quicklinkIconField;
            }
            set {
                this.quicklinkIconField = value;
            }
        }
        
        /// <remarks/>
        public string QuicklinkName {
            get {
                return this.quicklinkNameField;
            }
            set {
                this.quicklinkNameField = value;
            }
        }
        
        /// <remarks/>
        public string QuicklinkShortcutKey {
            get {
                return this.quicklinkShortcutKeyField;
            }
            set {
                this.quicklinkShortcutKeyField = value;
            }
        }
        
        /// <remarks/>
        public int QuicklinkTypeID {
            get {
                return this.quicklinkTypeIDField;
            }
            set {
                this.quicklinkTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int QuicklinkID {
            get {
                return this.quicklinkIDField;
            }
            set {
                this.quicklinkIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class QuickLinkParameter {
        
        private int quicklinkParameterIDField;
        
        private string valueField;
        
        /// <remarks/>
        public int QuicklinkParameterID {
            get {
                return this.quicklinkParameterIDField;
            }
            set {
                this.quicklinkParameterIDField = value;
            }
        }
        
        /// <remarks/>
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class QuickLinkTypeParameter {
        
        private int quickLinkTypeIDField;
        
        /// <remarks/>
        public int QuickLinkTypeID {
            get {
                return this.quickLinkTypeIDField;
            }
            set {
                this.quickLinkTypeIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class Application {
        
        private int applicationIDField;
        
        private string baseUrlField;
        
        private int iDField;
        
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
        public string BaseUrl {
            get {
                return this.baseUrlField;
            }
            set {
                this.baseUrlField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class Channel {
        
        private int objectIDField;
        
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class Screen {
        
        private int objectIDField;
        
        private int screenIDField;
        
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
        public int ScreenID {
            get {
                return this.screenIDField;
            }
            set {
                this.screenIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfImportExportTemplates {
        
        private ImportExportTemplates[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ImportExportTemplates[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfExportFileColumn {
        
        private ExportFileColumn[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ExportFileColumn[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfProfileQuickLinks {
        
        private ProfileQuickLinks[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProfileQuickLinks[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfProfile {
        
        private Profile[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public Profile[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfProfileDetail {
        
        private ProfileDetail[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProfileDetail[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfScreenFunctionGroupControl {
        
        private ScreenFunctionGroupControl[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ScreenFunctionGroupControl[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ImportFile {
        
        private System.DateTime createdDateField;
        
        private int createdUserIDField;
        
        private string fileNameField;
        
        private int importTypeIDField;
        
        private int objectIDField;
        
        private ObjectState objectStateField;
        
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
        
        /// <remarks/>
        public string FileName {
            get {
                return this.fileNameField;
            }
            set {
                this.fileNameField = value;
            }
        }
        
        /// <remarks/>
        public int ImportTypeID {
            get {
                return this.importTypeIDField;
            }
            set {
                this.importTypeIDField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfExportFileType {
        
        private ExportFileType[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ExportFileType[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfImportFile {
        
        private ImportFile[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ImportFile[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfQuickLink {
        
        private QuickLink[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public QuickLink[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfQuickLinkTypeParameter {
        
        private QuickLinkTypeParameter[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public QuickLinkTypeParameter[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfProfileUser {
        
        private ProfileUser[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public ProfileUser[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class BusinessObjectOutOfApplication {
        
        private Application[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public Application[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunctionBase {
        
        private int objectIDField;
        
        private int screenFunctionIDField;
        
        private string screenFunctionNameField;
        
        private int screenFunctionSequenceNoField;
        
        private bool isActiveField;
        
        private ObjectState objectStateField;
        
        private int dScreenIDField;
        
        private string dScreenNameField;
        
        private bool dScreenIsSequenceAvailableField;
        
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
        public int ScreenFunctionID {
            get {
                return this.screenFunctionIDField;
            }
            set {
                this.screenFunctionIDField = value;
            }
        }
        
        /// <remarks/>
        public string ScreenFunctionName {
            get {
                return this.screenFunctionNameField;
            }
            set {
                this.screenFunctionNameField = value;
            }
        }
        
        /// <remarks/>
        public int ScreenFunctionSequenceNo {
            get {
                return this.screenFunctionSequenceNoField;
            }
            set {
                this.screenFunctionSequenceNoField = value;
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
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int dScreenID {
            get {
                return this.dScreenIDField;
            }
            set {
                this.dScreenIDField = value;
            }
        }
        
        /// <remarks/>
        public string dScreenName {
            get {
                return this.dScreenNameField;
            }
            set {
                this.dScreenNameField = value;
            }
        }
        
        /// <remarks/>
        public bool dScreenIsSequenceAvailable {
            get {
                return this.dScreenIsSequenceAvailableField;
            }
            set {
                this.dScreenIsSequenceAvailableField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunction : ScreenFunctionBase {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunctionGroupBase {
        
        private int objectIDField;
        
        private int screenFunctionGroupIDField;
        
        private string screenFunctionGroupNameField;
        
        private bool isActiveField;
        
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
        public int ScreenFunctionGroupID {
            get {
                return this.screenFunctionGroupIDField;
            }
            set {
                this.screenFunctionGroupIDField = value;
            }
        }
        
        /// <remarks/>
        public string ScreenFunctionGroupName {
            get {
                return this.screenFunctionGroupNameField;
            }
            set {
                this.screenFunctionGroupNameField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunctionGroup : ScreenFunctionGroupBase {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunctionGroupControlBase {
        
        private int objectIDField;
        
        private int screenFunctionGroupControlIDField;
        
        private string screenFunctionGroupControlNameField;
        
        private bool isActiveField;
        
        private ObjectState objectStateField;
        
        private int dScreenFunctionIDField;
        
        private int dScreenFunctionGroupIDField;
        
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
        public int ScreenFunctionGroupControlID {
            get {
                return this.screenFunctionGroupControlIDField;
            }
            set {
                this.screenFunctionGroupControlIDField = value;
            }
        }
        
        /// <remarks/>
        public string ScreenFunctionGroupControlName {
            get {
                return this.screenFunctionGroupControlNameField;
            }
            set {
                this.screenFunctionGroupControlNameField = value;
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
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int dScreenFunctionID {
            get {
                return this.dScreenFunctionIDField;
            }
            set {
                this.dScreenFunctionIDField = value;
            }
        }
        
        /// <remarks/>
        public int dScreenFunctionGroupID {
            get {
                return this.dScreenFunctionGroupIDField;
            }
            set {
                this.dScreenFunctionGroupIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunctionGroupControl : ScreenFunctionGroupControlBase {
        
        private ScreenFunction screenFunctionField;
        
        private ScreenFunctionGroup screenFunctionGroupField;
        
        /// <remarks/>
        public ScreenFunction ScreenFunction {
            get {
                return this.screenFunctionField;
            }
            set {
                this.screenFunctionField = value;
            }
        }
        
        /// <remarks/>
        public ScreenFunctionGroup ScreenFunctionGroup {
            get {
                return this.screenFunctionGroupField;
            }
            set {
                this.screenFunctionGroupField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsUtilityAPI")]
    public partial class ScreenFunctionDetail {
        
        private ScreenFunctionBase[] screenFunctionField;
        
        private ScreenFunctionGroupBase[] screenFunctionGroupField;
        
        private ScreenFunctionGroupControlBase[] screenFunctionGroupControlField;
        
        /// <remarks/>
        public ScreenFunctionBase[] ScreenFunction {
            get {
                return this.screenFunctionField;
            }
            set {
                this.screenFunctionField = value;
            }
        }
        
        /// <remarks/>
        public ScreenFunctionGroupBase[] ScreenFunctionGroup {
            get {
                return this.screenFunctionGroupField;
            }
            set {
                this.screenFunctionGroupField = value;
            }
        }
        
        /// <remarks/>
        public ScreenFunctionGroupControlBase[] ScreenFunctionGroupControl {
            get {
                return this.screenFunctionGroupControlField;
            }
            set {
                this.screenFunctionGroupControlField = value;
            }
        }
    }
}
