// Client proxy of the wsPayrollAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsPayrollAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="PayrollServiceSoap", Namespace="http://tempuri.org/calritroservices/wsPayrollAPI")]
    public partial class PayrollService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public PayrollService() {
            this.Url = "http://localhost/calritroservices/wsPayrollAPI.asmx";
        }
    }
}
