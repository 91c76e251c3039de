namespace Calritro.View.Common.ws {
    
    // Web methods of wsMain that the accelerator editor (callarel frmAccelerator) calls; the
    // generated pieces hold only their Completed events (wsMain.NetworkEventsAndWorkflow.cs). Parameter and return
    // types are those the editor's calls imply.
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks>The accelerator (tblAccelerator) and its networks (tblAcceleratorNetwork).</remarks>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AcceleratorWithNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AcceleratorWithNetwork(int iAcceleratorID, string strDealerCode) {
            object[] results = this.Invoke("AcceleratorWithNetwork", new object[] {
                        iAcceleratorID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks>Saves the accelerator and its networks; answers the accelerator's ID.</remarks>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AcceleratorSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int AcceleratorSave(System.Data.DataSet dsAccelerator, int iEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("AcceleratorSave", new object[] {
                        dsAccelerator,
                        iEmployeeID,
                        strDealerCode});
            return ((int)(results[0]));
        }
        
        /// <remarks>The other accelerators (not iAcceleratorID) that already have the name.</remarks>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AcceleratorNameValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AcceleratorNameValidation(string strName, int iAcceleratorID, string strDealerCode) {
            object[] results = this.Invoke("AcceleratorNameValidation", new object[] {
                        strName,
                        iAcceleratorID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
