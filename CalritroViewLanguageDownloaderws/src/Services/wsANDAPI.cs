// Client proxy of the wsANDAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsANDAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ANDServiceSoap", Namespace="http://tempuri.org/calritroservices/wsANDAPI")]
    public partial class ANDService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public ANDService() {
            this.Url = "http://localhost/calritroservices/wsANDAPI.asmx";
        }
    }
}
