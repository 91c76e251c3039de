namespace Calritro.View.Common.ws {
    
    // Web methods that the stock screens call through callarel's mCommon and the generated
    // pieces lack. ChannelApplicationList's name is not stated by the code (callarel's
    // mCommon.GetChannelApplicationList, frmStockInventory.3.vb): it needs the real server's.
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChannelApplicationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ChannelApplicationList(string strDealerCode) {
            object[] results = this.Invoke("ChannelApplicationList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
