// Data types of the CRM API web service reference that the client reads (callarel mCommon.11.vb):
// the CRM web applications, by the ApplicationID that wsUtilityAPI.ApplicationList answers.
#pragma warning disable 1591

namespace Calritro.View.Common.CRMAPIServiceRef {

    /// <remarks/>
    public enum EnumCRMApplication {
        /// <remarks>The web application whose Home/Autologin page mCommon.11.vb opens (application 9 there).</remarks>
        Service = 9,
    }
}
