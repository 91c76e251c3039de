// Client proxy of the wsi web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsi {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="wsIntegrationSoap", Namespace="http://tempuri.org/calritroservices_1/wsIntegration")]
    public partial class wsIntegration : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public wsIntegration() {
            this.Url = "http://localhost/calritroservices/wsIntegration.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindBankDetail", RequestNamespace="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace="http://tempuri.org/calritroservices_1/wsIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FindBankDetail(string BankSortCode, string BankAccountNumber, string URL, string AccountCode, string LicenseNumber) {
            object[] results = this.Invoke("FindBankDetail", new object[] {
                        BankSortCode,
                        BankAccountNumber,
                        URL,
                        AccountCode,
                        LicenseNumber});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FindAddressDetail", RequestNamespace="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace="http://tempuri.org/salestarservices_1/wsIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FindAddressDetail(string PostCode, string URL, string AccountCode, string LicenseNumber) {
            object[] results = this.Invoke("FindAddressDetail", new object[] {
                        PostCode,
                        URL,
                        AccountCode,
                        LicenseNumber});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindAddressDetailInternational", RequestNamespace="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace="http://tempuri.org/calritroservices_1/wsIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FindAddressDetailInternational(string PostCode, string URL, string AccountCode, string LicenseNumber, string CountryCode) {
            object[] results = this.Invoke("FindAddressDetailInternational", new object[] {
                        PostCode,
                        URL,
                        AccountCode,
                        LicenseNumber,
                        CountryCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices_1/wsIntegration/FindDetailByAddress", RequestNamespace="http://tempuri.org/salestarservices_1/wsIntegration", ResponseNamespace="http://tempuri.org/salestarservices_1/wsIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FindDetailByAddress(string address, string URL, string AccountCode, string LicenseNumber) {
            object[] results = this.Invoke("FindDetailByAddress", new object[] {
                        address,
                        URL,
                        AccountCode,
                        LicenseNumber});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices_1/wsIntegration/FindInternationalDetailByAddress", RequestNamespace="http://tempuri.org/calritroservices_1/wsIntegration", ResponseNamespace="http://tempuri.org/calritroservices_1/wsIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FindInternationalDetailByAddress(string address, string URL, string AccountCode, string LicenseNumber, string CountryCode) {
            object[] results = this.Invoke("FindInternationalDetailByAddress", new object[] {
                        address,
                        URL,
                        AccountCode,
                        LicenseNumber,
                        CountryCode});
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
