// Client proxy of the wsProductAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsProductAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ProductServiceSoap", Namespace="http://tempuri.org/calritroservices/wsProductAPI")]
    public partial class ProductService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public ProductService() {
            this.Url = "http://localhost/calritroservices/wsProductAPI.asmx";
        }
    }
}
