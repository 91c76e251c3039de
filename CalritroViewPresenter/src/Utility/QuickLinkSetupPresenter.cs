/*
 * Drives a quick-link setup screen by passing data between an IQuickLinkSetupView and a
 * QuickLinkSetupModel that the presenter creates itself. OnFormLoad fills the type selector.
 * OnQuickLinkTypeSelect loads the chosen type's parameters and links into the grid. OnSave runs a
 * chain of checks on the view's rows, then writes them through the model and re-binds the type
 * selector. The checks run in a fixed order, and the first one that fails sets the view's message
 * and stops the save. Results reach the user only through view properties such as
 * ValidationMessage, ErrorMessage and ShowMessage, and caught exceptions are rethrown to the
 * caller.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.UtilityView;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Model.Utility;
using wsUtilityAPI = Calritro.View.Common.wsUtilityAPI;



namespace Calritro.View.Presenter.Utility
{
    /// <summary>
    /// Presenter for the quick-link setup screen. It loads quick links by type, checks shortcut
    /// keys and names before saving, and writes the view's list through the model.
    /// </summary>
    public class QuickLinkSetupPresenter
    {
        /// <summary>
        /// The view supplies the edited rows and receives every message. The model is the only
        /// route to stored quick links and lookups.
        /// </summary>
        private IQuickLinkSetupView quicklinkSetupView = null;
        private QuickLinkSetupModel quicklinkSetupModel = null;

        /// <summary>
        /// Each presenter builds its own model, so screens share no model state. The view is stored
        /// as given.
        /// </summary>
        public QuickLinkSetupPresenter(IQuickLinkSetupView pQuickLinkSetupView)
        {
            quicklinkSetupModel = new QuickLinkSetupModel();
            quicklinkSetupView = pQuickLinkSetupView;
        }

        /// <summary>
        /// bind the lookup values
        /// </summary>
        private void BindLookups()
        {
            try
            {
                List<ReferenceData> referenceDataList = quicklinkSetupModel.LookUpList();

                // The "<<None>>" entry with ID 0 goes first so the type selector can start
                // unselected. SetQuickLinkParameters treats a type of 0 or below as no selection
                // and clears the grid.
                referenceDataList.Insert(0, new ReferenceData { ID = 0, Name = "<<None>>", DataType = (int)wsUtilityAPI.ReferenceType.QUICKLINK_TYPE });

                // Assigning the list replaces the selector's items, so the None entry has to be
                // inserted before this line.
                quicklinkSetupView.QuickLinkTypeList = referenceDataList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// save item
        /// </summary>
        private List<QuickLink> Save()
        {
            // Starts as an empty list so that a skipped model call still returns non-null.
            // Whatever the model returns, null included, replaces it and decides which branch
            // OnSave takes.
            List<QuickLink> savedQuickLinks = new List<QuickLink>();
            try
            {
                List<QuickLink> quicklinkdList = quicklinkSetupView.QuickLinkList;
                // A null list from the view skips the model call and returns an empty list, so
                // OnSave still sees a non-null result and reports success.
                if (quicklinkdList != null)
                    savedQuickLinks = quicklinkSetupModel.Save(quicklinkdList.ToArray());
               
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return savedQuickLinks;
        }

        /// <summary>
        /// set the parameters and quicklinks
        /// </summary>
        private void SetQuickLinkParameters()
        {
            // Only a positive type ID loads parameters and links. Parameters are bound before the
            // links, so the grid has its parameter columns when the rows arrive.
            if (quicklinkSetupView.QuickLinkType > 0)
            {
                BindQuickLinkTypeParameters();
                BindQuickLinks();
            }
            else
            {
                // Setting the list to null empties the grid when no type is chosen, so rows of the
                // previous type do not stay on screen.
                quicklinkSetupView.QuickLinkList = null;
            }
        }

        /// <summary>
        /// bind quick link type parameters
        /// </summary>
        private void BindQuickLinkTypeParameters()
        {
            try
            {
                // A QuickLinkTypeParameter carrying only the type ID serves as the filter for the
                // model query.
                QuickLinkTypeParameter quicklinkTypeParameter = new QuickLinkTypeParameter();
                quicklinkTypeParameter.QuickLinkTypeID = quicklinkSetupView.QuickLinkType;
                List<QuickLinkTypeParameter> quicklinkTypeParameters = quicklinkSetupModel.TypeParameterList(quicklinkTypeParameter);
                quicklinkSetupView.QuickLinkTypeParameterList = quicklinkTypeParameters;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Validations
        /// </summary>
        private bool IsDuplicateAvailable()
        {
            // Checks the stored links of the selected type, as the model returns them, not the
            // unsaved rows in the view.
            QuickLink quickLink = new QuickLink();

            quickLink.QuicklinkTypeID = quicklinkSetupView.QuickLinkType;
            List<QuickLink> quickLinkList = quicklinkSetupModel.QuickLinkList(quickLink);
          
            if (quickLinkList != null && quickLinkList.Count > 0)
            {
                // Grouping by name gives one group per distinct name, so fewer groups than rows
                // means a name repeats. For example, names A, B, A give 2 groups for 3 rows, and
                // the result is true. Default string equality is used, so case matters.
                var duplicate = quickLinkList.GroupBy(ql => ql.QuicklinkName);

                if (duplicate.Count() < quickLinkList.Count)
                {
                    return true;
                }
               
                    return false;
            }

            return false;
        }

        /// <summary>
        /// validate the system default
        /// </summary>
        private bool IsSystemDefaultAvailable()
        {
            // Returns true when the list is non-empty and no row uses a reserved key. A null or
            // empty list returns false, though Validate rejects that case before calling here.
            List<QuickLink> quickLinkList = quicklinkSetupView.QuickLinkList;

            if (quickLinkList != null && quickLinkList.Count > 0)
            {
                foreach (wsUtilityAPI.QuickLink item in quickLinkList)
                {
                    if (item.QuicklinkShortcutKey != null)
                    {
                        // Upper-casing makes r and R match. The key is not trimmed, so a key with
                        // surrounding spaces is not treated as reserved.
                        string shortcutKey = item.QuicklinkShortcutKey.ToString().ToUpper();

                        if (shortcutKey == "R" || shortcutKey == "F4")
                        {
                            return false;
                        }
                    }
                }
                return true;
            }

            return false;
        }

        /// <summary>
        /// validate same key
        /// </summary>
        private bool ValidateSameKey()
        {
            bool isDuplicateKey = false;
            
            // The list is iterated without a null check. Validate calls this only after confirming
            // the list is non-null and non-empty.
            List<wsUtilityAPI.QuickLink> quickLinkList = quicklinkSetupView.QuickLinkList;
            
            foreach (wsUtilityAPI.QuickLink item in quickLinkList)
            {
                if (item.QuicklinkShortcutKey != null)
                {
                    // Blank or whitespace keys are skipped, so any number of rows may leave the
                    // key empty.
                    if (item.QuicklinkShortcutKey.Trim() != "")
                    {
                        // ReferenceEquals excludes the row itself, and the comparison ignores
                        // case, so keys a and A on two rows count as duplicates. The other row's
                        // key is not trimmed before comparing.
                        if (quickLinkList.Exists(x => !ReferenceEquals(x, item) &&
                                                     x.QuicklinkShortcutKey != null &&
                                                     x.QuicklinkShortcutKey.ToUpper() ==
                                                     item.QuicklinkShortcutKey.ToUpper()))
                        {
                            isDuplicateKey = true;
                            break;
                        }
                    }
                }
            }

            return isDuplicateKey;
        }

        /// <summary>
        /// validate all
        /// </summary>
        private bool ValidateAllKeys()
        {
            try
            {
                // Type 1 is handled as connection links and type 2 as product links. Keys in the
                // view for one type are checked against stored keys of the other, and a true
                // result means a conflict.
                if (quicklinkSetupView.QuickLinkType == 1)
                {
                    // connection
                    List<wsUtilityAPI.QuickLink> quickLinkList = quicklinkSetupView.QuickLinkList;
                    List<string> connectionKeyList = new List<string>();
                    // GroupBy then First keeps one row per QuicklinkID. For example, rows with IDs
                    // 5, 5 and 7 give two keys.
                    var quickLinks = quickLinkList.GroupBy(x => x.QuicklinkID).Select(y => y.First()).ToList();

                    foreach (wsUtilityAPI.QuickLink item in quickLinks)
                    {
                        if (item.QuicklinkShortcutKey != null)
                        {
                            if (item.QuicklinkShortcutKey.Trim() != "")
                            {
                                connectionKeyList.Add(item.QuicklinkShortcutKey.ToString());
                            }
                        }
                    }

                    //product
                    wsUtilityAPI.QuickLink product = new QuickLink();
                    // Fetches the stored product links through the model. These are saved rows,
                    // not the edits on screen.
                    product.QuicklinkTypeID = 2;
                    List<wsUtilityAPI.QuickLink> productList = quicklinkSetupModel.QuickLinkList(product);
                    List<string> productKeyList = new List<string>();
                    var productQuickLinks = productList.GroupBy(x => x.QuicklinkID).Select(y => y.First()).ToList();
                
                    foreach (wsUtilityAPI.QuickLink item in productQuickLinks)
                    {
                        if (item.QuicklinkShortcutKey != null)
                        {
                            if (item.QuicklinkShortcutKey.Trim() != "")
                            {
                                productKeyList.Add(item.QuicklinkShortcutKey.ToString());
                            }
                        }
                    }

                    // Intersect uses default string equality, so unlike ValidateSameKey this check
                    // is case-sensitive. For example, connection keys A and B against product key
                    // B give true, while against product key b they give false.
                    if (connectionKeyList.Intersect(productKeyList).Any())
                    {
                        return true;
                    }
                    return false;
                }
                if (quicklinkSetupView.QuickLinkType == 2)
                {
                    // product 
                    List<wsUtilityAPI.QuickLink> quickLinkList = quicklinkSetupView.QuickLinkList;
                    List<string> productKeyList = new List<string>();
                    var quickLinks = quickLinkList.GroupBy(x => x.QuicklinkID).Select(y => y.First()).ToList();

                    foreach (wsUtilityAPI.QuickLink item in quickLinks)
                    {
                        if (item.QuicklinkShortcutKey != null)
                        {
                            if (item.QuicklinkShortcutKey.Trim() != "")
                            {
                                productKeyList.Add(item.QuicklinkShortcutKey.ToString());
                            }
                        }
                    }

                    // connectioin
                    wsUtilityAPI.QuickLink connection = new wsUtilityAPI.QuickLink();
                    // Mirrors the connection branch with the roles swapped: the view supplies
                    // product keys and the model supplies stored connection keys.
                    connection.QuicklinkTypeID = 1;
                    List<wsUtilityAPI.QuickLink> connectionList = quicklinkSetupModel.QuickLinkList(connection);
                    List<string> connectionKeyList = new List<string>();
                    var connectionQuickLinks = connectionList.GroupBy(x => x.QuicklinkID).Select(y => y.First()).ToList();
                

                    foreach (wsUtilityAPI.QuickLink item in connectionQuickLinks)
                    {
                        if (item.QuicklinkShortcutKey != null)
                        {
                            if (item.QuicklinkShortcutKey.Trim() != "")
                            {
                                connectionKeyList.Add(item.QuicklinkShortcutKey.ToString());
                            }
                        }
                    }

                    if (connectionKeyList.Intersect(productKeyList).Any())
                    {
                        return true;
                    }
                    return false;
                }
                // Any type other than 1 or 2 returns true, which Validate reports as a key already
                // in use, so only these two types can pass validation.
                return true;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Validate
        /// </summary>
        private bool Validate()
        {
            List<wsUtilityAPI.QuickLink> quicklinkList = quicklinkSetupView.QuickLinkList;

            if (quicklinkList == null ||
                quicklinkList.Count < 1)
            {
                // Any hidden error text from the view comes before the generic failure message.
                if (quicklinkSetupView.hiddenErrorMessage != "")
                {
                    quicklinkSetupView.ValidationMessage = quicklinkSetupView.hiddenErrorMessage + " : Quick Link save failed";
                }
                else
                {
                    quicklinkSetupView.ValidationMessage = "Quick Link save failed";
                }

                return false;
            }

            // The checks run in this order: empty list, reserved keys, repeated stored names,
            // repeated keys in the view, then keys used by the other type. The first failure sets
            // the message.
            if (!IsSystemDefaultAvailable())
            {
                quicklinkSetupView.ValidationMessage = "System shortcuts cannot use in Quick Link setup";
                return false;
            }

            if (IsDuplicateAvailable())
            {
                quicklinkSetupView.ValidationMessage = "Duplicates found for selected quicklink type";
                return false;
            }

            if (ValidateSameKey())
            {
                quicklinkSetupView.ValidationMessage = "Duplicate shortcut key found";
                return false;
            }

            if (ValidateAllKeys())
            {
                quicklinkSetupView.ValidationMessage = "Shortcut key already used in connection/product setup";
                return false;
            }

            return true;
        }

        /// <summary>
        /// load the lookups
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                // Only the type selector is filled on load. The grid stays empty until a type is
                // chosen.
                BindLookups();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// bind quicklink 
        /// </summary>
        public void BindQuickLinks()
        {
            try
            {
                // Also called from SetQuickLinkParameters. The query object's only set field is
                // the selected type ID, which acts as the filter, and the model's result, even
                // null, goes straight to the grid.
                QuickLink quickLink = new QuickLink();
                quickLink.QuicklinkTypeID = quicklinkSetupView.QuickLinkType;
                List<wsUtilityAPI.QuickLink> quicklinkList = quicklinkSetupModel.QuickLinkList(quickLink);

                quicklinkSetupView.QuickLinkList = quicklinkList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// On Save
        /// </summary>
        public void OnSave()
        {
            try
            {
                // Saves only when Validate passes. A null result from Save is treated as a
                // failure.
                if (Validate())
                {
                    // Save runs only after every check passes, so the model never receives a list
                    // that Validate rejected.
                    List<wsUtilityAPI.QuickLink> savedQuickLinks = Save();

                    if (savedQuickLinks != null)
                    {
                        quicklinkSetupView.ShowMessage = "Successfully Saved";

                        // set the lookup values
                        List<ReferenceData> referenceDataList = quicklinkSetupModel.LookUpList();

                        // The type list is re-bound after saving. Its "<<None>>" entry here has ID
                        // 0, the same as in BindLookups.
                        referenceDataList.Insert(0, new ReferenceData { ID = 0, Name = "<<None>>", DataType = (int)wsUtilityAPI.ReferenceType.QUICKLINK_TYPE });

                        // Re-binding replaces the selector's items after a successful save.
                        quicklinkSetupView.QuickLinkTypeList = referenceDataList;
                    }
                    else
                    {
                        // A null result from the model arrives here. Hidden error text from the
                        // view is put in front of the message when present.
                        if (quicklinkSetupView.hiddenErrorMessage != "")
                        {
                            quicklinkSetupView.ValidationMessage = quicklinkSetupView.hiddenErrorMessage + " : Saving Failed";
                        }
                        else
                        {
                            // With no hidden error, this branch sets ErrorMessage, while the one
                            // above sets ValidationMessage.
                            quicklinkSetupView.ErrorMessage = "Saving Failed";
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// On Quick Link Type Select
        /// </summary>
        public void OnQuickLinkTypeSelect()
        {
            try
            {
                // Delegates to SetQuickLinkParameters, so choosing the None entry clears the grid
                // and any positive ID reloads both parameters and links.
                SetQuickLinkParameters();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// check the picture are below 200Kb 
        /// </summary>
        public bool OnPictureValidate(FileInfo fileName)
        {
            bool isValied = false;

            try
            {
                // The limit is 204800 bytes (200 × 1024), so a file of exactly 200 KB passes.
                if (fileName.Length > 204800)
                {
                    isValied = false;
                    // The message goes to ErrorMessage rather than ValidationMessage, and the
                    // false result lets the caller reject the picture.
                    quicklinkSetupView.ErrorMessage = "Sorry your image exceed 200 Kb.Try again with a smaller image.";
                }
                else
                {
                    isValied = true;
                }
            }
            catch (Exception ex)
            {
                // FileInfo.Length throws when the file does not exist. The flag is cleared, but
                // the exception is rethrown, so no value is returned in that case.
                isValied = false;
                throw ex;
            }

            return isValied;
        }

        public List<ReferenceData> GetReferenceTypes(int referenceTypeID)
        {
            try
            {
                // Passes the reference type ID straight to the model and adds no None entry,
                // unlike the type selector lists.
                return quicklinkSetupModel.GetReferenceTypeList(referenceTypeID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
