// Client proxy of the wsSaleAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsSaleAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="SaleServiceSoap", Namespace="http://tempuri.org/calritroservices/wsSaleAPI")]
    public partial class SaleService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public SaleService() {
            this.Url = "http://localhost/calritroservices/wsSaleAPI.asmx";
        }
    }
}
