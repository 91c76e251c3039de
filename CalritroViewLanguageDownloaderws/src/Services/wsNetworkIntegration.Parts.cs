// Client proxy of the wsNetworkIntegration web service (continued): the offers the network holds
// for a contract's number, that the fetch offer dialog (Calritro.View.Customer.frmFetchOffer)
// lists for the connection wizards.
#pragma warning disable 1591

namespace Calritro.View.Common.wsNetworkIntegration {

    public partial class NetworkService {

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/FetchOffers", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfOffer FetchOffers(int pNetworkID, ContractInfo pContractInfo, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            // Invoke sends these values in this order as the wrapped FetchOffers request, so the
            // array must follow the parameter order of the SOAP operation. A SOAP fault from the
            // service surfaces as an exception from Invoke rather than as a returned object.
            object[] results = this.Invoke("FetchOffers", new object[] {
                        pNetworkID,
                        pContractInfo,
                        pAuthentication,
                        pNetworkAuthentication});
            // The wrapped response holds one return value, which is read from the first slot and
            // cast to the offer result.
            return ((BusinessObjectOutOfOffer)(results[0]));
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfOffer {

        /// <summary>
        /// The offers for the contract. XmlSerializer leaves this null when the response has no
        /// list element, so callers check it before use.
        /// </summary>
        private Offer[] businessObjectListField;

        /// <summary>
        /// Error flag sent back by the service, read together with ErrorMessage.
        /// </summary>
        private bool isErrorField;

        private string errorMessageField;

        /// <remarks/>
        public Offer[] BusinessObjectList {
            // These accessors only pass the field through, so XmlSerializer can read and write the
            // element.
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }

        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }

        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
}
