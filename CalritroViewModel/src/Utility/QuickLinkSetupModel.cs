using System.Collections.Generic;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Utility
{
    /// <summary>
    /// Quick links (shortcut buttons of the till) by type, with the parameters each type takes,
    /// through the utility service.
    /// </summary>
    public class QuickLinkSetupModel : UtilityServiceModel
    {
        public List<ReferenceData> LookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)ReferenceType.QUICKLINK_TYPE);
        }

        public List<ReferenceData> GetReferenceTypeList(int pReferenceTypeID)
        {
            return Common.Common.ReferenceDataSelectFromAPI(pReferenceTypeID);
        }

        /// <summary>
        /// The quick links of pQuickLink's type; type 0 gives them all.
        /// </summary>
        public List<QuickLink> QuickLinkList(QuickLink pQuickLink)
        {
            BusinessObjectOutOfQuickLink result = Common.Common.oWsUtilityAPI.QuickLinkList(pQuickLink, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        public List<QuickLinkTypeParameter> TypeParameterList(QuickLinkTypeParameter pQuickLinkTypeParameter)
        {
            BusinessObjectOutOfQuickLinkTypeParameter result = Common.Common.oWsUtilityAPI.QuickLinkTypeParameterList(pQuickLinkTypeParameter, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        public List<QuickLink> Save(QuickLink[] pQuickLinks)
        {
            BusinessObjectOutOfQuickLink result = Common.Common.oWsUtilityAPI.QuickLinkSave(pQuickLinks, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }
    }
}
