/*
 * Reads user profiles and their detail, quick link and user lists through the utility service, and
 * saves a profile with those lists attached. Each read passes the caller's search parameters and
 * returns the answer's list. It throws with the service's message when the answer carries an error
 * or no list.
 */
using System.Collections.Generic;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Utility
{
    /// <summary>
    /// User profiles with their option values, quick links and users, through the utility
    /// service.
    /// </summary>
    public class UserProfileModel : UtilityServiceModel
    {
        public List<ReferenceData> LookUpList()
        {
            // This lookup is the object-type reference list, taken from the shared enumerator
            // rather than the utility ReferenceType.
            return Common.Common.ReferenceDataSelectFromAPI((int)Calritro.Enumerators.ReferenceTypes.ObjectType);
        }

        public List<ReferenceData> GetReferenceTypeList(int pReferenceTypeID)
        {
            return Common.Common.ReferenceDataSelectFromAPI(pReferenceTypeID);
        }

        public List<QuickLink> QuickLinkList(QuickLink pQuickLink)
        {
            // Delegates to a new QuickLinkSetupModel, whose base constructor sets the service URL
            // again.
            return new QuickLinkSetupModel().QuickLinkList(pQuickLink);
        }

        public List<Profile> ProfileList()
        {
            // An empty ProfileSearchParams is sent, so the result is whatever the service returns
            // when no filter is given.
            BusinessObjectOutOfProfile result = Common.Common.oWsUtilityAPI.ProfileSearch(new ProfileSearchParams(), Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        public List<ProfileDetail> ProfileDetailList(ProfileSearchParams pSearchParams)
        {
            BusinessObjectOutOfProfileDetail result = Common.Common.oWsUtilityAPI.ProfileDetailList(pSearchParams, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        public List<ProfileQuickLinks> ProfileQuickLinkList(ProfileSearchParams pSearchParams)
        {
            BusinessObjectOutOfProfileQuickLinks result = Common.Common.oWsUtilityAPI.ProfileQuickLinkDataList(pSearchParams, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        public List<ProfileUser> ProfileUserList(ProfileSearchParams pSearchParams)
        {
            BusinessObjectOutOfProfileUser result = Common.Common.oWsUtilityAPI.ProfileUserList(pSearchParams, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        /// <summary>
        /// Saves the profile with whichever of its details, quick links and users are given (null
        /// lists are left as they are) and returns the profile as stored.
        /// </summary>
        public List<Profile> ProfileSave(Profile pProfile, List<ProfileDetail> pDetails, List<ProfileQuickLinks> pQuickLinks, List<ProfileUser> pUsers)
        {
            // The lists are copied to arrays on pProfile itself, so the caller's profile object is
            // changed even if the save then fails.
            if (pDetails != null) pProfile.ProfileDetails = pDetails.ToArray();
            if (pQuickLinks != null) pProfile.ProfileQuickLinks = pQuickLinks.ToArray();
            if (pUsers != null) pProfile.ProfileUsers = pUsers.ToArray();
            // A null list leaves its property untouched, so arrays set by an earlier call on the
            // same profile object are sent again.
            BusinessObjectOutOfProfile result = Common.Common.oWsUtilityAPI.ProfileSave(pProfile, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }
    }
}
