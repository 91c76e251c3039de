namespace Calritro.View.Common.ws {
    
    // Web methods of the target screen (callarel frmTarget): the company's targets of a year and
    // sales channel (tblCompanyChannelTarget, one row a month), and the working days of the
    // company, sites and employees (tblWorkingDay). TargetSave saves both.
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompanyChannelTargetList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompanyChannelTargetList(int iYear, int iChannelID, string strDealerCode) {
            object[] results = this.Invoke("CompanyChannelTargetList", new object[] {
                        iYear,
                        iChannelID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WorkingDayList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WorkingDayList(int iYear, string strDealerCode) {
            object[] results = this.Invoke("WorkingDayList", new object[] {
                        iYear,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
