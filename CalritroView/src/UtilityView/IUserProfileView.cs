/*
 * Defines a profile view contract: lists of profiles, details, quick links, object types and
 * users, the current selections and values, and three parameterless actions.
 */
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.UtilityView
{
    public interface IUserProfileView : IBaseView, IMessages
    {
        List<Profile> ProfileList { get; set; }

        List<ProfileDetail> ProfileDetailList { get; set; }

        List<ProfileQuickLinks> ProfileQuickLinkList { get; set; }

        List<QuickLink> QuickLinkList { get; set; }

        List<ReferenceData> ObjectTypeList { get; set; }

        int ProfileID { get; set; }

        bool IsNewMode { get; set; }

        string ProfileName { get; set; }

        int ObjectTypeID { get; set; }

        int SelectedProfileOptionID { get; set; }

        int SelectedProfileDetailID { get; set; }

        string SelectedProfileOptionValue { get; set; }

        bool QuickLinkSelectStatus { get; set; }

        int SelectedQuickLinkID { get; set; }

        List<ProfileUser> ProfileUserList { get; set; }

        int SelectedUserID { get; set; }

        /// <summary>
        /// These actions take no arguments and return nothing, so this contract passes them no
        /// input except through the properties above.
        /// </summary>
        void OnSearch();
        void OnNew();
        void SelectionChangeCommitted();
    }
}
