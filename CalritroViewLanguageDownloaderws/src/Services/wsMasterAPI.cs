// Client proxy of the wsMasterAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsMasterAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="MasterServiceSoap", Namespace="http://tempuri.org/calritroservices/wsMasterAPI")]
    public partial class MasterService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public MasterService() {
            this.Url = "http://localhost/calritroservices/wsMasterAPI.asmx";
        }
    }
}
