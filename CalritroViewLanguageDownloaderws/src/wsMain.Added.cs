namespace Calritro.View.Common.ws {
    
    // Members of the wsMain proxy that its callers use and the generated pieces lack.
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public wsMain() {
            this.Url = global::Calritro.View.LanguageDownloader.Properties.Settings.Default.Calritro_View_LanguageDownloader_ws_wsMain;
        }
        
        private cSalestarAuthentication cSalestarAuthenticationValueField;
        
        /// <summary>
        /// The web methods send the credentials in the cCalritroAuthentication header, so what is set
        /// here goes on into cCalritroAuthenticationValue.
        /// </summary>
        public cSalestarAuthentication cSalestarAuthenticationValue {
            get {
                return this.cSalestarAuthenticationValueField;
            }
            set {
                this.cSalestarAuthenticationValueField = value;
                this.cCalritroAuthenticationValue = (value == null) ? null : new cCalritroAuthentication() { UserName = value.UserName, Password = value.Password };
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ALLLanguageList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ALLLanguageList(int iLanguageID, string strDealerCode) {
            object[] results = this.Invoke("ALLLanguageList", new object[] {
                        iLanguageID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SystemSettingList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SystemSettingList(int iSystemSettingID, string strDealerCode) {
            object[] results = this.Invoke("SystemSettingList", new object[] {
                        iSystemSettingID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LanguageList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LanguageList(int LanguageID, int ApplicationID, string strDealerCode) {
            object[] results = this.Invoke("LanguageList", new object[] {
                        LanguageID,
                        ApplicationID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LanguageListWithoutFile", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LanguageListWithoutFile(int LanguageID, int ApplicationID, string strDealerCode) {
            object[] results = this.Invoke("LanguageListWithoutFile", new object[] {
                        LanguageID,
                        ApplicationID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WorkstationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WorkstationList(string MACAddress, string strDealerCode) {
            object[] results = this.Invoke("WorkstationList", new object[] {
                        MACAddress,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetServiceTimeout", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetServiceTimeout() {
            object[] results = this.Invoke("GetServiceTimeout", new object[0]);
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PasswordRefDataSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PasswordRefDataSelect(int DataType, string strDealerCode) {
            object[] results = this.Invoke("PasswordRefDataSelect", new object[] {
                        DataType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetConnectionRemainingDays", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetConnectionRemainingDays(int CustomerID, string PhoneNumber, int NetworkID, System.DateTime ConnectionDate, int ConnectionID, string strDealerCode) {
            object[] results = this.Invoke("GetConnectionRemainingDays", new object[] {
                        CustomerID,
                        PhoneNumber,
                        NetworkID,
                        ConnectionDate,
                        ConnectionID,
                        strDealerCode});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeLoginWithLocking1", RequestElementName="EmployeeLoginWithLocking1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="EmployeeLoginWithLocking1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="EmployeeLoginWithLocking1")]
        [return: System.Xml.Serialization.XmlElementAttribute("EmployeeLoginWithLocking1Result", DataType="base64Binary")]
        public byte[] EmployeeLoginWithLocking(string username, string password, ref int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, ref bool IsAccountLocked, string strDealerCode, ref int serviceTimeOut, ref int userProfileID) {
            object[] results = this.Invoke("EmployeeLoginWithLocking1", new object[] {
                        username,
                        password,
                        employeeID,
                        ApplicationID,
                        MACAddress,
                        PublicIP,
                        InternalIP,
                        SiteID,
                        IsAccountLocked,
                        strDealerCode,
                        serviceTimeOut,
                        userProfileID});
            employeeID = ((int)(results[1]));
            IsAccountLocked = ((bool)(results[2]));
            serviceTimeOut = ((int)(results[3]));
            userProfileID = ((int)(results[4]));
            return ((byte[])(results[0]));
        }
        
        private System.Threading.SendOrPostCallback SaleDespatchSaveOperationCompleted;
        
        /// <remarks/>
        public void SaleDespatchSaveAsync(System.Data.DataSet dsChanges, int DespatchID, bool IsSucssesfull, int TypeOfDespatch, System.Data.DataSet dsConnect, string sError, int SiteID, int EmployeeID, string strDealerCode, object userState) {
            if ((this.SaleDespatchSaveOperationCompleted == null)) {
                this.SaleDespatchSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleDespatchSaveOperationCompleted);
            }
            this.InvokeAsync("SaleDespatchSave", new object[] {
                        dsChanges,
                        DespatchID,
                        IsSucssesfull,
                        TypeOfDespatch,
                        dsConnect,
                        sError,
                        SiteID,
                        EmployeeID,
                        strDealerCode}, this.SaleDespatchSaveOperationCompleted, userState);
        }
        
        private void OnSaleDespatchSaveOperationCompleted(object arg) {
            if ((this.SaleDespatchSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleDespatchSaveCompleted(this, new SaleDespatchSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        private System.Threading.SendOrPostCallback CompanySupplierListOperationCompleted;
        
        /// <remarks/>
        public void CompanySupplierListAsync(string strDealerCode, object userState) {
            if ((this.CompanySupplierListOperationCompleted == null)) {
                this.CompanySupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCompanySupplierListOperationCompleted);
            }
            this.InvokeAsync("CompanySupplierList", new object[] {
                        strDealerCode}, this.CompanySupplierListOperationCompleted, userState);
        }
        
        private void OnCompanySupplierListOperationCompleted(object arg) {
            if ((this.CompanySupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CompanySupplierListCompleted(this, new CompanySupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        private System.Threading.SendOrPostCallback EmployeeApplicationMenuXMLOperationCompleted;
        
        /// <remarks/>
        public void EmployeeApplicationMenuXMLAsync(int EmployeeID, int ApplicationID, string strDealerCode, object userState) {
            if ((this.EmployeeApplicationMenuXMLOperationCompleted == null)) {
                this.EmployeeApplicationMenuXMLOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeApplicationMenuXMLOperationCompleted);
            }
            this.InvokeAsync("EmployeeApplicationMenuXML", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.EmployeeApplicationMenuXMLOperationCompleted, userState);
        }
        
        private void OnEmployeeApplicationMenuXMLOperationCompleted(object arg) {
            if ((this.EmployeeApplicationMenuXMLCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeApplicationMenuXMLCompleted(this, new EmployeeApplicationMenuXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        private System.Threading.SendOrPostCallback LeadImportFieldListLeadImport_DuplicateValidationRuleListOperationCompleted;
        
        /// <remarks/>
        public void LeadImportFieldListLeadImport_DuplicateValidationRuleListAsync(int intLeadImportFieldID, int intDuplicateValidationRuleID, int intLeadImportDuplicateValidationRuleFieldID, string strDealerCode, object userState) {
            if ((this.LeadImportFieldListLeadImport_DuplicateValidationRuleListOperationCompleted == null)) {
                this.LeadImportFieldListLeadImport_DuplicateValidationRuleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadImportFieldListLeadImport_DuplicateValidationRuleListOperationCompleted);
            }
            this.InvokeAsync("LeadImportFieldListLeadImport_DuplicateValidationRuleList", new object[] {
                        intLeadImportFieldID,
                        intDuplicateValidationRuleID,
                        intLeadImportDuplicateValidationRuleFieldID,
                        strDealerCode}, this.LeadImportFieldListLeadImport_DuplicateValidationRuleListOperationCompleted, userState);
        }
        
        private void OnLeadImportFieldListLeadImport_DuplicateValidationRuleListOperationCompleted(object arg) {
            if ((this.LeadImportFieldListLeadImport_DuplicateValidationRuleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadImportFieldListLeadImport_DuplicateValidationRuleListCompleted(this, new LeadImportFieldListLeadImport_DuplicateValidationRuleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsMain")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://tempuri.org/calritroservices/wsMain", IsNullable=false)]
    public partial class cCalritroAuthentication : System.Web.Services.Protocols.SoapHeader {
        
        private string userNameField;
        
        private string passwordField;
        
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsMain")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://tempuri.org/calritroservices/wsMain", IsNullable=false)]
    public partial class cSalestarAuthentication : System.Web.Services.Protocols.SoapHeader {
        
        private string userNameField;
        
        private string passwordField;
        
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsMain")]
    public partial class PasswordUpdateResult {
        
        private int errorCodeField;
        
        /// <remarks/>
        public int ErrorCode {
            get {
                return this.errorCodeField;
            }
            set {
                this.errorCodeField = value;
            }
        }
    }
}
