/*
 * Connects a user-profile screen to its data model. The constructor takes the view and builds its
 * own model, and each public On... method reads inputs from the view, calls the model, and writes
 * lists or messages back to the view. Form load fills the object-type lookup with a leading
 * "<<None>>" row and all quick links, then the profile list, then the current profile's details,
 * quick links and users when IsNewMode is true. Saving validates the name, builds a Profile and
 * its child lists from the view, stamps each with a ProfileID and ObjectState, and sends them
 * together to ProfileSave. When IsNewMode is false the profile is sent as new with ID 0; when it
 * is true the profile is sent as Modified under the view's ProfileID.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Model;
using Calritro.View.Model.Utility;
using Calritro.View.UtilityView;

namespace Calritro.View.Presenter.Utility
{
    /// <summary>
    /// Holds no state beyond the view, the model and one flag, so every call reads its inputs fresh
    /// from the view.
    /// </summary>
    public class UserProfilePresenter
    {
        #region Members
        
        /// <summary>
        /// Set once by the constructor, and every method reads from and writes to it, so it must be
        /// non-null before any On... method runs.
        /// </summary>
        private IUserProfileView userProfileView = null;
        /// <summary>
        /// Created by the constructor; all data loading and saving goes through this one instance.
        /// </summary>
        private UserProfileModel userProfileModel = null;
        /// <summary>
        /// Written only by SaveWithoutMessage in its IsNewMode branch, and true when ProfileSave
        /// returned null; OnUserDeleteSave reads it right after that call to decide whether to go
        /// on with the deletion.
        /// </summary>
        private bool saveWithoutMessageFailed = false;

        #endregion

        #region Constructor
        
        /// <summary>
        /// The model is built here rather than passed in, so the presenter owns it; the view is
        /// kept exactly as given.
        /// </summary>
        public UserProfilePresenter(IUserProfileView pUserProfileView)
        {
           userProfileModel = new UserProfileModel();
           userProfileView = pUserProfileView;
        }

        #endregion

        #region Private Methods
        
        /// <summary>
        /// Get the Data To be Bind in any Dropdown, List etc.
        /// </summary>
        private void BindLookups()
        {
            try
            {

                // Fetches every lookup row in one call; the object-type list is then filtered out
                // of it in memory.
                List<ReferenceData> filteredLists = userProfileModel.LookUpList();

                List<ReferenceData> objTypelist;
                // Keeps only entries whose DataType is 76; ToList makes a new list, so the insert
                // below leaves the model's list untouched.
                objTypelist = filteredLists.Where(p => p.DataType == 76).ToList();
                // The placeholder goes first with ID 0, so the first choice offered carries no
                // real object type.
                objTypelist.Insert(0, new ReferenceData() { ID = 0, Name = "<<None>>", DataType = 76 });

                userProfileView.ObjectTypeList = objTypelist;
                // Quick links are loaded as part of lookup binding, so OnFormLoad gets both from
                // the single BindLookups call.
                BindQuickLinks();
            }
            catch (Exception ex)
            {
                // Any failure from the model or view is passed on to the caller; this
                // catch-and-rethrow pattern repeats across the class and adds no handling of its
                // own.
                throw ex;
            }
        }

        private void BindQuickLinks()
        {
            try
            {
                // Bind all Quick Links 
                QuickLink pQuickLink = new QuickLink();
                pQuickLink.QuicklinkTypeID = 0; // gets all quicklinks for profile creation
                // The result goes to the view as returned, with no placeholder row added, unlike
                // the object-type list.
                List<QuickLink> pQuickLinkList = userProfileModel.QuickLinkList(pQuickLink);
                userProfileView.QuickLinkList = pQuickLinkList;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Save the Profile
        /// </summary>
        /// <returns>List of Profile. returns only one profile after executing</returns>
        private List<Profile> Save(Profile pProfile, List<ProfileDetail> pDetail,List<ProfileQuickLinks> pQuickLinks,List<ProfileUser> pUsers)
        {
            // Starts empty, but the model's return value replaces it, so a null from ProfileSave
            // comes back as null rather than as an empty list.
            List<Profile> profs = new List<Profile>();
            try
            {
                profs = userProfileModel.ProfileSave(pProfile, pDetail, pQuickLinks,pUsers);   
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return profs;

        }

        /// <summary>
        /// puts the profile details list from database to the view
        /// </summary>
        private void ProfileList()
        {
            try
            {
                // Replaces the view's cached list; Validate later reuses that cache for its
                // duplicate-name check instead of querying the model again.
                List<Profile> profileList = userProfileModel.ProfileList();
                userProfileView.ProfileList = profileList;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// puts the profile details to the list from database to the view
        /// </summary>
        private void BindProfileDetails()
        {
            try
            {
                // The three Bind methods for details, quick links and users all search by the
                // view's current ProfileID, so that ID must be set before they run.
                ProfileSearchParams searchParams = new ProfileSearchParams();
                searchParams.ProfileID = userProfileView.ProfileID;
                List<ProfileDetail> profileDetails = userProfileModel.ProfileDetailList(searchParams);
                userProfileView.ProfileDetailList = profileDetails;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// puts the profile quicklink list from database to the view
        /// </summary>
        private void BindProfileQuickLinks()
        {
            try
            {
                ProfileSearchParams searchParams = new ProfileSearchParams();
                searchParams.ProfileID = userProfileView.ProfileID;
                List<ProfileQuickLinks> profileDetails = userProfileModel.ProfileQuickLinkList(searchParams);
                userProfileView.ProfileQuickLinkList = profileDetails;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// puts the profile user list from database to the view
        /// </summary>
        private void BindProfileUsers()
        {
            try
            {
                ProfileSearchParams searchParams = new ProfileSearchParams();
                searchParams.ProfileID = userProfileView.ProfileID;
                List<ProfileUser> profileDetails = userProfileModel.ProfileUserList(searchParams);
                userProfileView.ProfileUserList = profileDetails;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Binds the child lists only when IsNewMode is true; otherwise the view's lists are left
        /// as they are. OnFormLoad, OnNew, OnProfileChanged and OnSearch all go through here.
        /// </summary>
        private void LoadProfileDetails()
        {
            // Here we only load the new mode
            if (userProfileView.IsNewMode)
            {
                BindProfileDetails();
                BindProfileQuickLinks();
                BindProfileUsers();
            }
        }
        /// <summary>
        /// checks if the entered control values are valid
        /// </summary>
        /// <returns></returns>
        private bool Validate()
        {

            // The name is rejected when it is null, empty or the placeholder text. For example,
            // "<<Not Set>>" fails while "  " passes, because only emptiness is tested.
            if (string.IsNullOrEmpty(userProfileView.ProfileName) || userProfileView.ProfileName == "<<Not Set>>")
            {
                userProfileView.ValidationMessage = "Name Required";
                return false;
            }
            else
            {
                // The duplicate-name check runs only when IsNewMode is false, which is the branch
                // in which Save creates a new profile; names are not compared when IsNewMode is
                // true.
                if (!userProfileView.IsNewMode)
                {
                    //if we got the list just iterate through the list - otherwise we call webservice with ProfileList() to get the list
                    if (userProfileView.ProfileList == null)
                    {
                        // With no cached list, the model is queried; the result serves this check
                        // only and is not stored on the view.
                        List<Profile> profileList = userProfileModel.ProfileList();
                        
                        foreach(Profile prof in profileList)
                        {
                            // The comparison is ordinal and ignores case, so "Sales" collides with
                            // an existing "SALES". The first hit ends validation.
                            if (userProfileView.ProfileName.Equals(prof.Name, StringComparison.OrdinalIgnoreCase))
                            {
                                userProfileView.ValidationMessage = "Profile already exists in the given name. Please select a new one.";
                                return false;
                            }

                        }
                    }
                    else
                    {
                        foreach (Profile prof in userProfileView.ProfileList)
                        {
                            if (userProfileView.ProfileName.Equals(prof.Name, StringComparison.OrdinalIgnoreCase))
                            {
                                userProfileView.ValidationMessage = "Profile already exists in the given name. Please select a new one.";
                                return false;
                            }

                        }
                    }
                }
            }
            // Reached when the name is set and either no duplicate check applies or no existing
            // name matched.
            return true;
        }

        /// <summary>
        /// Save the records to the database
        /// </summary>
        private void Save()
        {

            try
            {
                List<ProfileDetail> profIndList; 
                List<ProfileQuickLinks> profIndQuickList;
                List<ProfileUser> profIndUserList;

                // When IsNewMode is false, everything is prepared as new: the profile gets ID 0
                // and Added, and the details and quick links get the same.
                if (!userProfileView.IsNewMode)
                {
                    Profile profile = new Profile()
                    {
                        ProfileID = 0,
                        Name = userProfileView.ProfileName,
                        ObjectTypeID = userProfileView.ObjectTypeID,
                        ObjectState = ObjectState.Added
                    };
                    profIndList = userProfileView.ProfileDetailList;
                    // The lambda in Select stamps each item, and ToList forces it to run, because
                    // without it the deferred query would never execute. The new list holds the
                    // same objects as the view's list, so the view's items carry the stamped
                    // values too.
                    if (profIndList != null)
                        profIndList = profIndList.Select(i => { i.ProfileID = profile.ProfileID; i.ObjectState = ObjectState.Added; return i; }).ToList();
                    profIndQuickList = userProfileView.ProfileQuickLinkList;
                    if (profIndQuickList != null)
                        profIndQuickList = profIndQuickList.Select(i => { i.ProfileID = profile.ProfileID; i.ObjectState = ObjectState.Added; return i; }).ToList();
                    profIndUserList = userProfileView.ProfileUserList;
                    if (profIndUserList != null)
                    {
                        // Users are marked Modified rather than Added even though the profile is
                        // new; the Select that follows gives them ProfileID 0.
                        foreach (ProfileUser profIndCurr in profIndUserList)
                        {
                            profIndCurr.ObjectState = ObjectState.Modified;
                        }

                        profIndUserList = profIndUserList.Select(i => { i.ProfileID = profile.ProfileID; return i; }).ToList();
                    }
                    

                    // Save the Profile
                    List<Profile> profs = userProfileModel.ProfileSave(profile, profIndList,profIndQuickList,profIndUserList);

                    // If succesfully created or Update
                    if (profs != null)
                    {
                        // Success is judged only by a non-null result. The view then re-runs its
                        // search and selects the first returned profile's ID, which expects
                        // ProfileSave to return at least one profile whenever it returns non-null.
                        userProfileView.ShowMessage = "Successfully Saved";

                        // Load all the profiles
                        userProfileView.OnSearch();

                        // Displays the currently created profile
                        userProfileView.ProfileID = profs[0].ProfileID;

                    }
                    else
                    {
                        // A null result only sets ErrorMessage; nothing is thrown, and the view's
                        // lists keep their stamped values.
                        userProfileView.ErrorMessage = "Failed to save";
                    }

                }
                else
                {

                    // When IsNewMode is true, the existing profile is updated under the view's
                    // ProfileID.
                    Profile profile = new Profile()
                    {
                        ProfileID = userProfileView.ProfileID,
                        Name = userProfileView.ProfileName,
                        ObjectTypeID = userProfileView.ObjectTypeID,
                        ObjectState = ObjectState.Modified
                    };


                    profIndList = userProfileView.ProfileDetailList;

                    if (profIndList != null)
                    foreach (ProfileDetail profIndCurr in profIndList)
                    {
                        // A detail with a ProfileDetailID above zero already exists and is
                        // updated, while 0 or a negative ID is sent as new. For example, IDs 12
                        // and 0 become Modified and Added.
                        if (profIndCurr.ProfileDetailID > 0)
                        {
                            profIndCurr.ObjectState = ObjectState.Modified;
                        }
                        else
                        {
                            profIndCurr.ObjectState = ObjectState.Added;
                        }
                    }

                    // ObjectState is kept as the loop above set it; only ProfileID is stamped
                    // here.
                    if (profIndList != null)
                        profIndList = profIndList.Select(i => { i.ProfileID = profile.ProfileID; return i; }).ToList();


                    profIndQuickList = userProfileView.ProfileQuickLinkList;
                    // Every quick link is sent as Added, including ones loaded from the database;
                    // links unchecked through OnQuickLinkChecked are simply absent from the list.
                    if (profIndQuickList != null)
                        profIndQuickList = profIndQuickList.Select(i => { i.ProfileID = profile.ProfileID; i.ObjectState = ObjectState.Added; return i; }).ToList();

                    // As in the other branch, users are all sent as Modified and given the
                    // profile's ID.
                    profIndUserList = userProfileView.ProfileUserList;
                    if (profIndUserList != null)
                    {
                        foreach (ProfileUser profIndCurr in profIndUserList)
                        {
                            profIndCurr.ObjectState = ObjectState.Modified;
                        }
                        profIndUserList = profIndUserList.Select(i => { i.ProfileID = profile.ProfileID; return i; }).ToList();
                    }

                    // Save the Profile
                    List<Profile> profs = userProfileModel.ProfileSave(profile, profIndList, profIndQuickList,profIndUserList);

                    // If succesfully created or Update
                    if (profs != null)
                    {
                        //Show the Success. Remain in Modified Mode.
                        userProfileView.ShowMessage = "Successfully Saved";
                    }
                    else
                    {
                        userProfileView.ErrorMessage = "Failed to save";
                    }
                    
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Save the records to the database
        /// </summary>
        private void SaveWithoutMessage()
        {

            try
            {
                List<ProfileDetail> profIndList;
                List<ProfileQuickLinks> profIndQuickList;
                List<ProfileUser> profIndUserList;


                // Repeats Save's preparation step for step but shows no success message. When
                // IsNewMode is false it shows nothing even on failure, and only the IsNewMode true
                // branch records the outcome in saveWithoutMessageFailed.
                if (!userProfileView.IsNewMode)
                {
                    Profile profile = new Profile()
                    {
                        ProfileID = 0,
                        Name = userProfileView.ProfileName,
                        ObjectTypeID = userProfileView.ObjectTypeID,
                        ObjectState = ObjectState.Added
                    };
                    profIndList = userProfileView.ProfileDetailList;
                    if (profIndList != null)
                        profIndList = profIndList.Select(i => { i.ProfileID = profile.ProfileID; i.ObjectState = ObjectState.Added; return i; }).ToList();
                    profIndQuickList = userProfileView.ProfileQuickLinkList;
                    if (profIndQuickList != null)
                        profIndQuickList = profIndQuickList.Select(i => { i.ProfileID = profile.ProfileID; i.ObjectState = ObjectState.Added; return i; }).ToList();
                    profIndUserList = userProfileView.ProfileUserList;
                    if (profIndUserList != null)
                    {
                        foreach (ProfileUser profIndCurr in profIndUserList)
                        {
                            profIndCurr.ObjectState = ObjectState.Modified;
                        }

                        profIndUserList = profIndUserList.Select(i => { i.ProfileID = profile.ProfileID; return i; }).ToList();
                    }

                    // Save the Profile
                    List<Profile> profs = userProfileModel.ProfileSave(profile, profIndList, profIndQuickList, profIndUserList);

                    // If succesfully created or Update
                    if (profs != null)
                    {

                        // Load all the profiles
                        userProfileView.OnSearch();

                        // Displays the currently created profile
                        userProfileView.ProfileID = profs[0].ProfileID;

                    }
                    else
                    {
                    }

                }
                else
                {

                    Profile profile = new Profile()
                    {
                        ProfileID = userProfileView.ProfileID,
                        Name = userProfileView.ProfileName,
                        ObjectTypeID = userProfileView.ObjectTypeID,
                        ObjectState = ObjectState.Modified
                    };


                    profIndList = userProfileView.ProfileDetailList;

                    if (profIndList != null)
                    foreach (ProfileDetail profIndCurr in profIndList)
                    {
                        if (profIndCurr.ProfileDetailID > 0)
                        {
                            profIndCurr.ObjectState = ObjectState.Modified;
                        }
                        else
                        {
                            profIndCurr.ObjectState = ObjectState.Added;
                        }
                    }

                    if (profIndList != null)
                        profIndList = profIndList.Select(i => { i.ProfileID = profile.ProfileID; return i; }).ToList();


                    profIndQuickList = userProfileView.ProfileQuickLinkList;
                    if (profIndQuickList != null)
                        profIndQuickList = profIndQuickList.Select(i => { i.ProfileID = profile.ProfileID; i.ObjectState = ObjectState.Added; return i; }).ToList();

                    profIndUserList = userProfileView.ProfileUserList;
                    if (profIndUserList != null)
                    {
                        foreach (ProfileUser profIndCurr in profIndUserList)
                        {
                            profIndCurr.ObjectState = ObjectState.Modified;
                        }
                        profIndUserList = profIndUserList.Select(i => { i.ProfileID = profile.ProfileID; return i; }).ToList();
                    }


                    // Save the Profile
                    List<Profile> profs = userProfileModel.ProfileSave(profile, profIndList, profIndQuickList, profIndUserList);

                    // If succesfully created or Update
                    saveWithoutMessageFailed = (profs == null);
                    // The flag is assigned before this check, so the read in OnUserDeleteSave sees
                    // this call's result; a null result also shows "Failed to save".
                    if (profs != null)
                    {

                    }
                    else
                    {
                        userProfileView.ErrorMessage = "Failed to save";
                    }

                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Delete and Save User
        /// </summary>
        public void OnUserDeleteSave()
        {
            try
            {
                // When IsNewMode is false, the user is only removed from the view's list in
                // memory. When it is true, pending edits are saved first and the deletion is then
                // sent through ProfileSave.
                if (!userProfileView.IsNewMode)
                {
                    // ProfileUserList must be non-null here, since foreach over a null list throws
                    // NullReferenceException.
                    foreach (ProfileUser profiluser in userProfileView.ProfileUserList)
                    {
                        if (profiluser.UserID == userProfileView.SelectedUserID)
                        {
                            // Removing while enumerating works only because the loop breaks at
                            // once; continuing would make the list's enumerator throw
                            // InvalidOperationException. Only the first user with a matching
                            // UserID is removed.
                            userProfileView.ProfileUserList.Remove(profiluser);
                            // Assigning the list back through the view's setter hands the
                            // shortened list to the view again.
                            userProfileView.ProfileUserList = userProfileView.ProfileUserList;
                            break;
                        }
                    }
                }
                else
                {
                    // Captured before the silent save, so the deletion uses the selection as it
                    // stood when this method began.
                    int SelectedUserID = userProfileView.SelectedUserID;

                    // Saves the view's other pending edits first. If ProfileSave returned null,
                    // the deletion is skipped and "Failed to save" has already been shown.
                    SaveWithoutMessage();
                    if (saveWithoutMessageFailed)
                        return;

                    // The profile is sent again as Modified, and ProfileSave gets null detail and
                    // quick-link lists, so only the one user change goes with it.
                    Profile profile = new Profile()
                    {
                        ProfileID = userProfileView.ProfileID,
                        Name = userProfileView.ProfileName,
                        ObjectTypeID = userProfileView.ObjectTypeID,
                        ObjectState = ObjectState.Modified
                    };

                    List<ProfileUser> proUserList = new List<ProfileUser>();
                    ProfileUser prouser = new ProfileUser();
                    prouser.UserID = SelectedUserID;
                    // The user entry carries ProfileID 0 and the Deleted state, while the outer
                    // profile carries the view's ProfileID.
                    prouser.ProfileID = 0;
                    prouser.ObjectState = ObjectState.Deleted;
                    proUserList.Add(prouser);

                    List<Profile> profs = userProfileModel.ProfileSave(profile, null, null, proUserList);

                    // If succesfully created or Update
                    if (profs != null)
                    {
                        // As in Save, a non-null result is expected to hold at least one profile,
                        // and the first one becomes the view's current profile.
                        userProfileView.ShowMessage = "Successfully Updated";

                        // Displays the currently updated profile
                        userProfileView.ProfileID = profs[0].ProfileID;

                    }
                    else
                    {
                        userProfileView.ErrorMessage = "Failed to update";
                    }
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Load when the form load is initialized
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                // Lookups come first, then the profile list, then the details, which depend on the
                // view's ProfileID rather than on these lists.
                BindLookups();
                ProfileList();
                LoadProfileDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Load when new button is clicked.
        /// </summary>
        public void OnNew()
        {
            try
            {
                // Does nothing unless IsNewMode is true, since LoadProfileDetails checks it;
                // OnProfileChanged behaves the same way.
                LoadProfileDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Called when the profile Changed
        /// </summary>
        public void OnProfileChanged()
        {
            try
            {
                LoadProfileDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Called when OnSearch is performed. The Detail gets reloaded.
        /// </summary>
        public void OnSearch()
        {
            try
            {
                // Refreshes the cached profile list before the details, so a later Validate
                // compares against current names.
                ProfileList();
                LoadProfileDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves the Profile
        /// </summary>
        public void OnSave()
        {
            try
            {
                // check if the Profile Name is Entered
                if (Validate())
                {
                    // When Validate fails, nothing is saved and no exception is raised;
                    // ValidationMessage is the only feedback.
                    Save();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the reference Types by ID
        /// </summary>
        /// <returns></returns>
        public List<ReferenceData> GetReferenceTypes(int referenceTypeID)
        {
            try
            {
                // Passes the ID straight to the model and adds no placeholder row, unlike the
                // object-type list.
                return userProfileModel.GetReferenceTypeList(referenceTypeID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sets the selected value for profile detail
        /// </summary>
        public void OnProfileOptionChanged()
        {
            try
            {
                if (userProfileView.ProfileDetailList != null)
                {
                    // Both the detail ID and the option ID must match the view's selection. The
                    // query is deferred, so it runs once for Any and again for Single.
                    IEnumerable<ProfileDetail> profitlDetail = (userProfileView.ProfileDetailList).Where(profDetail => profDetail.ProfileDetailID == userProfileView.SelectedProfileDetailID && profDetail.ProfileOptionID== userProfileView.SelectedProfileOptionID);

                    if (profitlDetail.Any())
                    {
                        // Single throws InvalidOperationException if more than one detail matches
                        // both IDs, so at most one match is expected; with no match the value is
                        // left unchanged.
                        ProfileDetail profDetail = profitlDetail.Single();
                        // The value is written onto the object inside the view's list, so the next
                        // save sends it without further copying.
                        profDetail.Value = userProfileView.SelectedProfileOptionValue;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// sets the quicklink profile record to checked state
        /// </summary>
        public void OnQuickLinkChecked()
        {
            try
            {
                // ProfileQuickLinkList must be non-null, because Where throws
                // ArgumentNullException on a null source. The query is lazy, so each Any and
                // Single below re-runs it against the current list.
                IEnumerable<ProfileQuickLinks> result = (userProfileView.ProfileQuickLinkList).Where(quikLink => quikLink.QuicklinkID == userProfileView.SelectedQuickLinkID);


                if (userProfileView.QuickLinkSelectStatus)
                {

                    // The link is added only when absent, so checking it twice does not duplicate
                    // it. ObjectState is not set here, because Save marks every quick link Added.
                    if (!result.Any())
                    {
                        ProfileQuickLinks addQuickLink = new ProfileQuickLinks();
                        addQuickLink.QuicklinkID = userProfileView.SelectedQuickLinkID;
                        addQuickLink.ProfileID = userProfileView.ProfileID;
                        userProfileView.ProfileQuickLinkList.Add(addQuickLink);

                    }
                }
                else
                {
                    if (result.Any())
                    {
                        // Removes the single match; if the list held the same QuicklinkID twice,
                        // Single would throw InvalidOperationException.
                        userProfileView.ProfileQuickLinkList.Remove(result.Single());
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
