// Client proxy of the wsDocumentAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsDocumentAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="DocumentServiceSoap", Namespace="http://tempuri.org/calritroservices/wsDocumentAPI")]
    public partial class DocumentService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public DocumentService() {
            this.Url = "http://localhost/calritroservices/wsDocumentAPI.asmx";
        }
    }
}
