// Client proxy of the wsUserAccessAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsUserAccessAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="UserAccessServiceSoap", Namespace="http://tempuri.org/calritroservices/wsUserAccessAPI")]
    public partial class UserAccessService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public UserAccessService() {
            this.Url = "http://localhost/calritroservices/wsUserAccessAPI.asmx";
        }
    }
}
