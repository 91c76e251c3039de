/*
 * Drives a price book set-up screen through an IPriceBookSetUpView and a PriceBookModel that calls
 * the price book and lookup services. OnFormLoad fills the drop-downs. OnSearch or OnLoad then
 * loads a network's commission elements and matches any existing structure rows against them.
 * OnSearchWithinResults filters rows by department, category and connection type, and OnSave
 * builds, checks and sends the PriceBook header. The structure rows' TypeID is the shared marker:
 * filter methods set is_Breakdown on rows, then clear it to 0 on rows inside the current filter.
 * All working lists live on the view, so BindLookups must run before any helper that reads the
 * lookup lists, and the save check compares against the last search's snapshot.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Model;
using Calritro.View.Model.PriceBook;
using Calritro.View;
using Calritro.View.PriceBook;
using Calritro.View.Common;
using ReferenceDataCategory = Calritro.Enumerators.ReferenceTypes;
using hb_ConnectionReason = Calritro.View.PriceBook.ConnectionType;
using mCommissionRule = Calritro.View.PriceBook.CommissionRule;

namespace Calritro.View.Presenter.PriceBook
{
    /// <summary>
    /// Presenter for the price book set-up screen. It keeps no grid state of its own: every list
    /// and selection is read from and written back to the view, so the order in which view
    /// properties are set matters.
    /// </summary>
    public class PriceBookSetUpPresenter
    {
        #region Message Keys
        /// <summary>
        /// Both messages pass through mCommon.TranslateText in OnSave before display, and only when
        /// the view's IsIgnoreSaveConfirmations is false.
        /// </summary>
        private const string SAVE_SUCCESS = "Successfully Saved";
        private const string SAVE_FAIL = "Error While Saving";
        #endregion

        #region Common Values

        /// <summary>
        /// Injected through the constructor and used by every method. A null view fails on first
        /// use.
        /// </summary>
        private IPriceBookSetUpView priceBookSetUpView = null;
        /// <summary>
        /// Created once in the constructor. Every lookup, search, save, copy and recalculation call
        /// in this presenter goes through this single instance.
        /// </summary>
        private PriceBookModel priceBookModel = null;
        private IPriceBookCopyOptionsView priceBookCopyOptionsView = null;

        /// <summary>
        /// The constructor reads nothing from the view. The first view access happens in whichever
        /// On... method is called first, usually OnFormLoad.
        /// </summary>
        public PriceBookSetUpPresenter(IPriceBookSetUpView pPriceBookSetUpView)
        {
            priceBookModel = new PriceBookModel();
            priceBookSetUpView = pPriceBookSetUpView;            
        }

        #endregion

        #region Methods

        #region Form Load Methods

        /// <summary>
        /// Method to bind drop downs
        /// </summary>
        private void BindLookups()
        {
            // Like every method here, any exception is passed on to the caller, so a failing
            // lookup call surfaces in the view's own load handling and no drop-down list is
            // half-set by this method's own message.
            try
            {
                // One service call returns every lookup category. The lists below are cut from it
                // by DataType.
                var allItems = priceBookModel.SetupViewLookUpList();                               

                // Each block follows one pattern: filter allItems by DataType, put an ID 0 "<<Not
                // Set>>" row first, then sort by ID. OrderBy is stable, so the placeholder stays
                // first as long as every real ID is positive.
                var tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.PriceBookCategory).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                // A "<<Not Set>>" entry with ID 0 is added to each drop-down. Validation and
                // filters treat ID 0 as "nothing selected".
                tmpList.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataCategory.PriceBookCategory });
                // OrderBy(...).ToList() builds a new list, so the view receives a sorted copy
                // rather than tmpList itself.
                priceBookSetUpView.PriceBookCategoryList = tmpList.OrderBy(s => s.ID).ToList();

                // Member entries feed the network drop-down. ValidateSearch and ValidateSave treat
                // a NetworkID of 0, the placeholder, as no network chosen.
                tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.Member).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                tmpList.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataCategory.Member });
                priceBookSetUpView.NetworkList = tmpList.OrderBy(s => s.ID).ToList();

                // Connection reasons get two extra rows: the usual ID 0 placeholder and a Prepay
                // row built from the hb_ConnectionReason enum, not from the service data.
                tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.ConnectionReason).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                tmpList.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataCategory.ConnectionReason });
                // Prepay is inserted by hand on top of the service's connection reasons. The later
                // OrderBy on ID puts it back in ID order, so its insert position does not matter.
                tmpList.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = (int)hb_ConnectionReason.Prepay, Name = mCommon.TranslateText("Prepay"), DataType = (int)ReferenceDataCategory.ConnectionReason });
                // The view list starts with only the "<<Not Set>>" entry. It is filled from the
                // network's elements after a search; the full lookup list is kept for that.
                priceBookSetUpView.ConnectionTypeViewList = tmpList.FindAll(s => s.ID == 0);
                // ConnectionTypeList and ResetValues read entries by ID from this full list. The
                // ID 0 row and the hand-added Prepay row are always present in it.
                priceBookSetUpView.ConnectionTypeLookUpList = tmpList.OrderBy(s => s.ID).ToList();

                tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.Department).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                tmpList.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataCategory.Department });
                // The department drop-down starts with only the placeholder. ProductDepartmentList
                // refills it after a search, taking the named entries from
                // ProductDepartmentLookUpList.
                priceBookSetUpView.ProductDepartmentViewList = tmpList.FindAll(s => s.ID == 0);
                // ProductDepartmentList looks up department IDs here by ID. Departments missing
                // from this list never appear in the drop-down, even if network elements use them.
                priceBookSetUpView.ProductDepartmentLookUpList = tmpList.OrderBy(s => s.ID).ToList();

                // This list has no "<<Not Set>>" entry, unlike ProductCategoryLookUpList below.
                priceBookSetUpView.ProductCategoryList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.ProductCategory).ToList();

                tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.ProductCategory).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                tmpList.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataCategory.ProductCategory });
                // The category drop-down starts with only the placeholder. ProductCategoryList and
                // ProductCategoryByDepartment rebuild it from the network elements after a search.
                priceBookSetUpView.ProductCategoryViewList = tmpList.FindAll(s => s.ID == 0);
                // ProductCategoryList and ProductCategoryByDepartment turn category IDs into named
                // entries by searching this list. It must be set before either runs.
                priceBookSetUpView.ProductCategoryLookUpList = tmpList.OrderBy(s => s.ID).ToList();

                tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.CommissionElementType).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();

                // Element types get no "<<Not Set>>" row, so the first real element type in ID
                // order is the first entry shown.
                priceBookSetUpView.ElementTypeList = tmpList.OrderBy(s => s.ID).ToList();

                // Commission rules are taken from the same lookup result. Unlike the other lists,
                // the rule list is not sorted by ID, so it keeps the order the service returned.
                tmpList = allItems.Where(p => p.DataType == (int)ReferenceDataCategory.CommissionRule).ToList();
                if (tmpList == null) tmpList = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                // The NetworkBased rule is removed before the list reaches the view, so it is
                // never offered for selection.
                var tmpRef = tmpList.Find(s => s.ID == (int)mCommissionRule.NetworkBased);
                if (tmpRef != null) tmpList.Remove(tmpRef);

                // CommissionRuleList receives tmpList itself: the rules without NetworkBased and
                // without a placeholder.
                priceBookSetUpView.CommissionRuleList = tmpList;

                // This copies the list, so the "<<Not Set>>" entry added here stays out of
                // CommissionRuleList.
                var refdatalist = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>(tmpList);
                refdatalist.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataCategory.CommissionRule });

                // CommissionRuleApplyList holds the same rules as CommissionRuleList, with a
                // "<<Not Set>>" row at index 0.
                priceBookSetUpView.CommissionRuleApplyList = refdatalist;
            }
            
            catch(Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Search Methods

        /// <summary>
        /// Method to search
        /// </summary>
        /// <param name="IsSetCategoryList"></param>
        private void Search(bool IsSetCategoryList)
        {            
            try
            {
                // The four ticks go to the service as separate flags, so one call returns the
                // elements for every ticked connection type. Effective date and network come from
                // the view as they stand now.
                var searchParams = new Calritro.View.Common.wsPriceBookAPI.NetworkProductCategoryCommissionElementSearchParam()
                {
                    EffectiveDate = priceBookSetUpView.EffectiveDate,
                    NetworkID = priceBookSetUpView.NetworkID,
                    IsNew = priceBookSetUpView.IsNewConnectionTypeSelected,
                    IsUpgrade = priceBookSetUpView.IsUpgradeConnectionTypeSelected,
                    IsMigration = priceBookSetUpView.IsMigrationConnectionTypeSelected,
                    IsPrepay = priceBookSetUpView.IsPrepayConnectionTypeSelected
                };

                // This must be set before the helpers below run. NetworkElementList,
                // ProductDepartmentList and ProductCategoryList all read this list back from the
                // view.
                priceBookSetUpView.NetworkCommissionElementList = priceBookModel.NetworkProductCategoryCommissionElementList(searchParams);
                // Snapshot of the effective date and the non-deleted connection types at search
                // time. IsSavingCredentialsValid compares the saved header with it.
                priceBookSetUpView.SearchedCredentials = new Calritro.View.Common.wsPriceBookAPI.PriceBook
                {
                    EffectiveDate = priceBookSetUpView.EffectiveDate,
                    PriceBookConnectionTypes = GetConnectionTypeList(true)
                };

                // Category 0 with no removal gives every distinct element of the network.
                priceBookSetUpView.MappingNetworkCommissionElementList = NetworkElementList(0, false);

                // These three lists replace the placeholder-only drop-downs set by BindLookups or
                // ResetValues. Their entries come from the lookup lists, filtered to the
                // departments, ticked connection types and categories of the new search.
                priceBookSetUpView.ProductDepartmentViewList = ProductDepartmentList();
                priceBookSetUpView.ConnectionTypeViewList = ConnectionTypeList();
                priceBookSetUpView.ProductCategoryViewList = ProductCategoryList();

                // Only on a fresh search with no existing rows: the network elements become the
                // grid rows. Each starts with clawback, GP inclusion and pay-before-receipt all
                // set to true.
                if (IsSetCategoryList)
                {                   
                    // The flags are set on the element objects read from the view, and that list
                    // is then handed back as the structure grid. Grid rows and network elements
                    // start out as the same rows.
                    var tmpList = priceBookSetUpView.NetworkCommissionElementList;
                    tmpList.ForEach(fe =>
                    {
                        fe.IsClawbackWhenDisconnected = true;
                        fe.IsIncludedToGP = true;
                        fe.IsPayBeforeNetworkCommissionReceived = true;
                    });

                    priceBookSetUpView.CommissionStructureElementList = tmpList;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to validate search
        /// </summary>
        /// <returns></returns>
        private bool ValidateSearch()
        {
            try
            {
                // Only the network is required to search. A search with every connection type
                // unticked still calls the service with all four flags false.
                if (priceBookSetUpView.NetworkID == 0)
                {
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Please select network");
                    return false;
                }
                else
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Save Methods

        /// <summary>
        /// Method to validate save
        /// </summary>
        /// <returns></returns>
        private bool ValidateSave()
        {
            try
            {
                // PriceBookName must not be null, because Trim is called on it. ResetValues sets
                // it to an empty string.
                if (priceBookSetUpView.PriceBookName.Trim() == string.Empty)
                {
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Please enter price book name");
                    return false;
                }
                else if (priceBookSetUpView.PriceBookCategoryID == 0)
                {
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Please select price book category");
                    return false;
                }
                else if (priceBookSetUpView.NetworkID == 0)
                {
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Please select network");
                    return false;
                }
                else if (!IsSavingCredentialsValid())
                {
                    // IsSavingCredentialsValid compares the PriceBook built by SetSaveData with
                    // the snapshot from the last Search. Changing the effective date or a tick
                    // after searching lands here until the user searches again.
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Mismatches between last searched & saving credentials are found.");
                    return false;
                }                
                
                // Duration checks come before the name checks, so when both would fail only the
                // duration message is shown. Both validators also rewrite TypeID on grid rows as a
                // side effect.
                string errorMessage = ValidateDurationElements();
                if (!string.IsNullOrEmpty(errorMessage))
                {
                    priceBookSetUpView.ValidationMessage = errorMessage;
                    return false;
                }

                // This step also trims and upper-cases the names on the filtered grid rows. A save
                // that later fails validation still leaves them changed.
                errorMessage = ValidateCommissionElements();
                if (!string.IsNullOrEmpty(errorMessage))
                {
                    priceBookSetUpView.ValidationMessage = errorMessage;
                    return false;
                }

                // System setting 1011 must exist and parse as a date. Its value is used as the
                // earliest allowed effective date. If the setting is missing or unparsable, the
                // save is blocked with ErrorMessage rather than ValidationMessage.
                if (cSession.SystemSettings != null && cSession.SystemSettings.Tables["tblSystemSetting"] != null && cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011").Length > 0)
                {
                    DateTime activationDate = new DateTime();
                    // DateTime.TryParse reads the text with the current culture's date formats, so
                    // the same stored text can parse differently on machines with different
                    // regional settings.
                    bool isDate = DateTime.TryParse(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011")[0]["Value"].ToString(), out activationDate);
                    if (isDate)
                    {
                        // The comparison is strict. An effective date equal to the setting passes.
                        if (priceBookSetUpView.EffectiveDate < activationDate)
                        {
                            priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Effective from must be greater than or equal to price book activation date");
                            return false;
                        }
                    }
                    else
                    {
                        priceBookSetUpView.ErrorMessage = mCommon.TranslateText("Invalid price book activation date found");
                        return false;
                    }
                }
                else
                {
                    priceBookSetUpView.ErrorMessage = mCommon.TranslateText("System setting not found");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Method to retrieve network element drop down list
        /// </summary>
        /// <param name="iProductCategoryID"></param>
        /// <param name="bRemoveUtilized"></param>
        /// <returns></returns>
        private List<Calritro.View.Common.wsUtilityAPI.ReferenceData> NetworkElementList(int iProductCategoryID,bool bRemoveUtilized)
        {
            try
            {
                // Returns null when no search has loaded network elements, and callers get that
                // null through OnLoadNetworkElements. Otherwise the result always starts with the
                // ID 0 placeholder.
                if (priceBookSetUpView.NetworkCommissionElementList != null)
                {
                    // Element ID 0 is skipped, and Distinct keeps one entry per element even when
                    // it appears under several connection types.
                    List<int> networkelements = priceBookSetUpView.NetworkCommissionElementList.FindAll(s => s.NetworkProductCategoryCommissionElementID != 0 && (iProductCategoryID == 0 || s.ProductCategoryID == iProductCategoryID)).Select(s => s.NetworkProductCategoryCommissionElementID).Distinct().ToList();
                    List<Calritro.View.Common.wsUtilityAPI.ReferenceData> dncel = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                    Calritro.View.Common.wsUtilityAPI.ReferenceData tmpRef = null;
                    
                    List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> utilized = null;
                    // Used rows are gathered only for a positive category. With category 0 nothing
                    // is removed, even when bRemoveUtilized is true.
                    if (priceBookSetUpView.CommissionStructureElementList != null && priceBookSetUpView.CommissionStructureElementList.Count > 0 && iProductCategoryID > 0)
                    {
                        // Rows in the Delete state are left out of the used set. An element whose
                        // grid row was deleted is offered again in the drop-down.
                        utilized = priceBookSetUpView.CommissionStructureElementList.FindAll(fa => fa.ProductCategoryID == iProductCategoryID && fa.ObjectState != Calritro.View.Common.wsPriceBookAPI.ObjectState.Delete);
                    }

                    dncel.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = 0 });                   

                    // Example: category 5 has elements 11 and 12, and a live grid row in category
                    // 5 uses element 11. With bRemoveUtilized true the result is the placeholder
                    // plus 12. With false it is the placeholder, 11 and 12.
                    if (bRemoveUtilized && utilized != null && utilized.Count > 0  && iProductCategoryID > 0)
                    {
                        networkelements.ForEach((f) =>
                        {
                            var exist = utilized.Find((fr) => (fr.ProductCategoryID == iProductCategoryID && fr.NetworkProductCategoryCommissionElementID == f));
                            if (exist == null)
                            {
                                tmpRef = new Calritro.View.Common.wsUtilityAPI.ReferenceData();
                                tmpRef.ID = f;
                                // The name comes from the first network row carrying that element
                                // ID.
                                tmpRef.Name = priceBookSetUpView.NetworkCommissionElementList.Find((s) => s.NetworkProductCategoryCommissionElementID == f).NetworkProductCategoryCommissionElementName;
                                dncel.Add(tmpRef);
                            }
                        });
                    }
                    else
                    {
                        // Without removal, every distinct element in the filter is listed in its
                        // first-appearance order. Each name comes from the first network row with
                        // that ID.
                        networkelements.ForEach((f) =>
                        {
                            tmpRef = new Calritro.View.Common.wsUtilityAPI.ReferenceData();
                            tmpRef.ID = f;
                            tmpRef.Name = priceBookSetUpView.NetworkCommissionElementList.Find((s) => s.NetworkProductCategoryCommissionElementID == f).NetworkProductCategoryCommissionElementName;
                            dncel.Add(tmpRef);
                        });
                    }
                    return dncel;
                }

                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to retrieve product department drop down list
        /// </summary>
        /// <returns></returns>
        private List<Calritro.View.Common.wsUtilityAPI.ReferenceData> ProductDepartmentList()
        {
            try
            {
                // The placeholder is added even when no search has run, so this method never
                // returns null or an empty list.
                List<Calritro.View.Common.wsUtilityAPI.ReferenceData> pdl = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                pdl.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = 0 });

                if (priceBookSetUpView.NetworkCommissionElementList != null)
                {
                    // Department IDs keep the order in which they first appear among the network
                    // elements, not ID order.
                    List<int> departments = priceBookSetUpView.NetworkCommissionElementList.Select(s => s.ProductDepartmentID).Distinct().ToList();
                    departments.ForEach((f) =>
                    {
                        // ProductDepartmentLookUpList must already be set by BindLookups. IDs not
                        // found in it are skipped without any message.
                        var department = priceBookSetUpView.ProductDepartmentLookUpList.Find((s) => s.ID == f);
                        if (department != null) pdl.Add(department);
                    });
                }

                return pdl;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to retrieve connection drop down list
        /// </summary>
        /// <returns></returns>
        private List<Calritro.View.Common.wsUtilityAPI.ReferenceData> ConnectionTypeList()
        {
            try
            {
                // Returns an empty list when the lookup list is missing or empty. Otherwise the
                // placeholder comes first, then the ticked types in the fixed order New, Upgrade,
                // Migration, Prepay.
                List<Calritro.View.Common.wsUtilityAPI.ReferenceData> dt = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                if (priceBookSetUpView.ConnectionTypeLookUpList != null && priceBookSetUpView.ConnectionTypeLookUpList.Count > 0)
                {
                    dt.Add(priceBookSetUpView.ConnectionTypeLookUpList.Find(f => f.ID == 0));
                    if (priceBookSetUpView.IsNewConnectionTypeSelected) dt.Add(priceBookSetUpView.ConnectionTypeLookUpList.Find(f => f.ID == (int)hb_ConnectionReason.NewConnection));
                    if (priceBookSetUpView.IsUpgradeConnectionTypeSelected) dt.Add(priceBookSetUpView.ConnectionTypeLookUpList.Find(f => f.ID == (int)hb_ConnectionReason.Upgrade));
                    if (priceBookSetUpView.IsMigrationConnectionTypeSelected) dt.Add(priceBookSetUpView.ConnectionTypeLookUpList.Find(f => f.ID == (int)hb_ConnectionReason.Migration));
                    if (priceBookSetUpView.IsPrepayConnectionTypeSelected) dt.Add(priceBookSetUpView.ConnectionTypeLookUpList.Find(f => f.ID == (int)hb_ConnectionReason.Prepay));
                }
                return dt;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to retrieve network element type
        /// </summary>
        /// <param name="iNetworkElementID"></param>
        /// <returns></returns>
        private int NetworkElementType(int iNetworkElementID)
        {
            try
            {
                if (priceBookSetUpView.NetworkCommissionElementList != null)
                {
                    // The type comes from the first network element with that ID. Returns 0 for an
                    // unknown ID or when no search has loaded elements.
                    var tmpRef = priceBookSetUpView.NetworkCommissionElementList.Find(f => f.NetworkProductCategoryCommissionElementID == iNetworkElementID);
                    if (tmpRef != null) return tmpRef.CommissionElementTypeID;
                }
                return 0;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Method to validate all commission elements
        /// </summary>
        /// <returns></returns>
        private string ValidateCommissionElements()
        {
            try
            {
                string ErrorMsg = string.Empty;
                // ToList copies the list but not the row objects, so the TypeID and name changes
                // below land on the grid rows themselves.
                List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lcommissions = priceBookSetUpView.CommissionStructureElementList == null ? null : priceBookSetUpView.CommissionStructureElementList.ToList();
                int pCategorytype = priceBookSetUpView.SearchProductCategoryID;
                int pDepartment = priceBookSetUpView.SearchDepartmentID;
                int conType = priceBookSetUpView.SearchConnectionTypeID;
                // An empty or missing grid skips every check and returns an empty string, so it
                // passes.
                if (lcommissions != null && lcommissions.Count > 0)
                {
                    // Filter value 0 means "any" for department and category.
                    List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lcommissionsPro = lcommissions.FindAll(f => (pDepartment == 0 || f.ProductDepartmentID == pDepartment) && (pCategorytype == 0 || f.ProductCategoryID == pCategorytype));
                    // Worked example: department 0 and category 7 keep every row of category 7
                    // from any department. Department 2 and category 0 keep all of department 2's
                    // rows.
                    if (lcommissionsPro != null && lcommissionsPro.Count > 0)
                    {
                        //refresh network commission element is utilized
                        if (conType > 0)
                        {
                            // A positive connection type filter asks the service for that one
                            // type's elements. For example, Upgrade sets only IsUpgrade. Rows
                            // whose category that type covers get TypeID 0, and the others keep
                            // their current TypeID.
                            var searchParams = new Calritro.View.Common.wsPriceBookAPI.NetworkProductCategoryCommissionElementSearchParam()
                            {
                                EffectiveDate = priceBookSetUpView.EffectiveDate,
                                NetworkID = priceBookSetUpView.NetworkID,
                                IsNew = (conType == (int)hb_ConnectionReason.NewConnection),
                                IsUpgrade = (conType == (int)hb_ConnectionReason.Upgrade),
                                IsMigration = (conType == (int)hb_ConnectionReason.Migration),
                                IsPrepay = (conType == (int)hb_ConnectionReason.Prepay)
                            };

                            var tmp = priceBookModel.NetworkProductCategoryCommissionElementList(searchParams);
                            if (tmp != null && tmp.Count > 0)
                            {
                                List<int> categories = tmp.Select(s => s.ProductCategoryID).Distinct().ToList();
                                lcommissionsPro.ForEach(fe =>
                                {
                                    // List<int>.Find returns 0 when nothing matches, so a non-zero
                                    // result means the category is present. This depends on
                                    // category IDs never being 0.
                                    var existWithSelectd = categories.Find(f => f == fe.ProductCategoryID);
                                    if (existWithSelectd != 0) fe.TypeID = 0;
                                });
                            }
                        }
                        else
                        {
                            // With no connection type filter, every row inside the department and
                            // category filter is cleared to TypeID 0.
                            lcommissionsPro.ForEach(fe =>
                            {
                                fe.TypeID = 0;
                            });
                        }
                    }
                   
                    // A null or empty name fails before Trim, so the upper-casing below never sees
                    // null.
                    var noComname = lcommissionsPro.Find(f => string.IsNullOrEmpty(f.CommissionElementName));
                    if (noComname != null) return mCommon.TranslateText("Commission element name cannot be blank");
                    
                    lcommissionsPro.ForEach(fe =>
                    {
                        // The stored names are changed here, not only compared. For example, "
                        // bonus " is saved as "BONUS".
                        fe.CommissionElementName = fe.CommissionElementName.Trim().ToUpper();
                    });

                    // Names are compared after trim and upper-casing, so " abc" and "ABC" clash.
                    // Only Insert and Update rows are grouped. Unchanged and deleted rows never
                    // cause a duplicate error.
                    var lcwould = lcommissionsPro.FindAll(fa => fa.ObjectState == Calritro.View.Common.wsPriceBookAPI.ObjectState.Insert || fa.ObjectState == Calritro.View.Common.wsPriceBookAPI.ObjectState.Update)
                                                            .GroupBy(x => new { x.ProductCategoryID, x.CommissionElementName })
                                                            .Where(w => w.Count() > 1)
                                                            .ToList();
                    // The message does not say which category or name clashed. Only the first
                    // check that fails returns early, and this one sets ErrorMsg instead.
                    if (lcwould != null && lcwould.Count > 0) ErrorMsg = mCommon.TranslateText("Commission element name cannot duplicate within the product category");                    
                }
                return ErrorMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to validate Duration commission elements
        /// </summary>
        /// <returns></returns>
        private string ValidateDurationElements()
        {
            try
            {
                string ErrorMsg = string.Empty;
                int pCategorytype = priceBookSetUpView.SearchProductCategoryID;
                int pDepartment = priceBookSetUpView.SearchDepartmentID;
                int conType = priceBookSetUpView.SearchConnectionTypeID;
                // The view's ChangedCommissionStructureElementList must not be null here, because
                // ForEach is called on it directly. SearchWithinResults is the method that sets
                // it.
                priceBookSetUpView.ChangedCommissionStructureElementList.ForEach(fe =>
                {
                    // Rows in the last filtered set are first marked is_Breakdown. Only those that
                    // fall inside the current filters are cleared to 0 again further down.
                    fe.TypeID = (int)hb_SearchType.is_Breakdown;
                });

                List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lcommissions = priceBookSetUpView.CommissionStructureElementList == null ? null : priceBookSetUpView.CommissionStructureElementList.ToList();
                // A null CommissionStructureElementList leaves lcommissions and lcommissionsPro
                // null, so the checks below are skipped.
                List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lcommissionsPro = lcommissions == null ? null : lcommissions.FindAll(f => (pCategorytype == 0 || f.ProductCategoryID == pCategorytype) && (pDepartment == 0 || f.ProductDepartmentID == pDepartment));
                if (lcommissionsPro != null && lcommissionsPro.Count > 0)
                {
                    //refresh network commission element is utilized
                    if (conType > 0)
                    {
                        var searchParams = new Calritro.View.Common.wsPriceBookAPI.NetworkProductCategoryCommissionElementSearchParam()
                        {
                            EffectiveDate = priceBookSetUpView.EffectiveDate,
                            NetworkID = priceBookSetUpView.NetworkID,
                            IsNew = (conType == (int)hb_ConnectionReason.NewConnection),
                            IsUpgrade = (conType == (int)hb_ConnectionReason.Upgrade),
                            IsMigration = (conType == (int)hb_ConnectionReason.Migration),
                            IsPrepay = (conType == (int)hb_ConnectionReason.Prepay)
                        };

                        var tmp = priceBookModel.NetworkProductCategoryCommissionElementList(searchParams);
                        // If the service returns no elements for that type, the set is not
                        // narrowed, and every row in the department and category filter is still
                        // checked.
                        if (tmp != null && tmp.Count > 0)
                        {
                            List<int> categories = tmp.Select(s => s.ProductCategoryID).Distinct().ToList();
                            // Unlike the other filters, this narrows the set to the categories the
                            // chosen connection type covers. It does not change TypeID.
                            lcommissionsPro = lcommissionsPro.Where(x => categories.Contains(x.ProductCategoryID)).ToList();
                        }
                    }
                    else
                    {
                        lcommissionsPro.ForEach(fe =>
                        {
                            fe.TypeID = 0;
                        });
                    }
                }

                if (lcommissionsPro != null && lcommissionsPro.Count > 0)
                {
                    // FindAll never returns null, so the "cannot be blank" return below is never
                    // reached. An empty match simply passes.
                    List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lBreakIsNull = lcommissionsPro.FindAll(f => f.CommissionElementTypeID == (int)hb_CommissionElementType.AdvanceCommission || f.CommissionElementTypeID == (int)hb_CommissionElementType.Validation);

                    if (lBreakIsNull == null) return mCommon.TranslateText("Advance duration cannot be blank");

                    List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lBreakIsZero = lBreakIsNull.FindAll(fa => fa.AdvanceDuration == 0).ToList();
                    // Example: three rows in the filter, one AdvanceCommission row with duration
                    // 0. The single zero is enough to fail the whole save with this message.
                    if (lBreakIsZero != null && lBreakIsZero.Count > 0) ErrorMsg = mCommon.TranslateText("Advance duration Cannot be 0 ");
                }                

                return ErrorMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to check saving credentials mismatches with last searched credentials
        /// </summary>
        /// <returns></returns>
        private bool IsSavingCredentialsValid()
        {
            try
            {
                // With no search snapshot or no PriceBook yet, the method returns true. Before any
                // search there is nothing to mismatch.
                if (priceBookSetUpView.SearchedCredentials != null && priceBookSetUpView.PriceBook != null)
                {
                    // Any difference in effective date fails at once, before connection types are
                    // compared.
                    if (priceBookSetUpView.SearchedCredentials.EffectiveDate != priceBookSetUpView.PriceBook.EffectiveDate) return false;

                    // A null connection type array on either side fails the check. Searching with
                    // all four types unticked makes GetConnectionTypeList return null, so every
                    // later save is rejected until a search with ticks.
                    if (priceBookSetUpView.SearchedCredentials.PriceBookConnectionTypes != null && priceBookSetUpView.PriceBook.PriceBookConnectionTypes != null)
                    {
                        // Delete entries on the saving side are ignored. The searched side never
                        // has them, because Search built it with bWithoutDeleted set to true.
                        var PriceBookConTypes = priceBookSetUpView.PriceBook.PriceBookConnectionTypes.ToList().FindAll(f => f.ObjectState != Calritro.View.Common.wsPriceBookAPI.ObjectState.Delete);
                        var SearchedConTypes = priceBookSetUpView.SearchedCredentials.PriceBookConnectionTypes.ToList();

                        bool bFound = false;

                        // If the searched list is empty the loop never runs and bFound stays
                        // false, so an empty searched list fails the check.
                        foreach (var x in SearchedConTypes)
                        {
                            bFound = false;
                            PriceBookConTypes.ForEach(y =>
                            {
                                if (x.NetworkID == y.NetworkID && x.ConnectionTypeID == y.ConnectionTypeID) bFound = true;
                            });
                            if (!bFound) break;
                        }

                        if (!bFound) return false;

                        // The reverse pass catches connection types added since the search.
                        // Duplicates on either side still pass.
                        foreach (var x in PriceBookConTypes)
                        {
                            bFound = false;
                            SearchedConTypes.ForEach(y =>
                            {
                                if (x.NetworkID == y.NetworkID && x.ConnectionTypeID == y.ConnectionTypeID) bFound = true;
                            });
                            if (!bFound) break;
                        }

                        if (!bFound) return false;
                    }
                    else
                    {
                        return false;
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to set save data
        /// </summary>
        /// <param name="bWithPublish"></param>
        private void SetSaveData(bool bWithPublish)
        {
            try
            {
                // A PriceBook is created on the first save or check. Every call copies the header
                // from the view again, so IsHeaderValuesChanged also overwrites PriceBook with the
                // current view values.
                if (priceBookSetUpView.PriceBook == null)
                {
                    priceBookSetUpView.PriceBook = new Calritro.View.Common.wsPriceBookAPI.PriceBook() { };
                }

                priceBookSetUpView.PriceBook.PriceBookName = priceBookSetUpView.PriceBookName;
                priceBookSetUpView.PriceBook.PriceBookCategoryID = priceBookSetUpView.PriceBookCategoryID;
                priceBookSetUpView.PriceBook.EffectiveDate = priceBookSetUpView.EffectiveDate;                
                priceBookSetUpView.PriceBook.IsActive = priceBookSetUpView.IsActive;

                int pCategorytype = priceBookSetUpView.SearchProductCategoryID;
                int pDepartment = priceBookSetUpView.SearchDepartmentID;
                int conType = priceBookSetUpView.SearchConnectionTypeID;

                // Publishing always sets IsPublished. A plain save keeps the view's flag, so it
                // never unpublishes by itself.
                if (bWithPublish) priceBookSetUpView.PriceBook.IsPublished = true;
                else priceBookSetUpView.PriceBook.IsPublished = priceBookSetUpView.IsPublished;

                // This includes Delete entries, so unticked or other-network types are removed on
                // save.
                priceBookSetUpView.PriceBook.PriceBookConnectionTypes = GetConnectionTypeList(false);
                // ChangedCommissionStructureElementList must not be null, because ForEach is
                // called on it directly. Changed rows are first marked is_Breakdown, then cleared
                // to 0 only where they fall inside the current filters.
                priceBookSetUpView.ChangedCommissionStructureElementList.ForEach(fe =>
                {
                    fe.TypeID = (int)hb_SearchType.is_Breakdown;
                });

                // Only changed rows inside the current department and category filters are sent.
                var SaveCommissionStructureElementMethod = priceBookSetUpView.ChangedCommissionStructureElementList.FindAll(fa => (pDepartment == 0 || fa.ProductDepartmentID == pDepartment) && (pCategorytype == 0 || fa.ProductCategoryID == pCategorytype));
                if (SaveCommissionStructureElementMethod != null && SaveCommissionStructureElementMethod.Count > 0)
                {
                    if (conType > 0)
                    {
                        var searchParams = new Calritro.View.Common.wsPriceBookAPI.NetworkProductCategoryCommissionElementSearchParam()
                        {
                            EffectiveDate = priceBookSetUpView.EffectiveDate,
                            NetworkID = priceBookSetUpView.NetworkID,
                            IsNew = (conType == (int)hb_ConnectionReason.NewConnection),
                            IsUpgrade = (conType == (int)hb_ConnectionReason.Upgrade),
                            IsMigration = (conType == (int)hb_ConnectionReason.Migration),
                            IsPrepay = (conType == (int)hb_ConnectionReason.Prepay)
                        };

                        var tmp = priceBookModel.NetworkProductCategoryCommissionElementList(searchParams);
                        if (tmp != null && tmp.Count > 0)
                        {
                            List<int> categories = tmp.Select(s => s.ProductCategoryID).Distinct().ToList();
                            SaveCommissionStructureElementMethod.ForEach(fe =>
                            {
                                var existWithSelectd = categories.Find(f => f == fe.ProductCategoryID);
                                // A zero from Find means the row's category is not among the
                                // type's categories, so the row keeps is_Breakdown.
                                if (existWithSelectd != 0) fe.TypeID = 0;
                            });
                        }
                    }
                    else
                    {
                        SaveCommissionStructureElementMethod.ForEach(fe =>
                        {
                            fe.TypeID = 0;
                        });
                    }
                }

                // Rows with OwnerTypeID -1 are never sent.
                if (SaveCommissionStructureElementMethod != null && SaveCommissionStructureElementMethod.Count > 0) SaveCommissionStructureElementMethod = SaveCommissionStructureElementMethod.FindAll(fa => fa.OwnerTypeID != -1);

                if (SaveCommissionStructureElementMethod != null && SaveCommissionStructureElementMethod.Count > 0)
                {
                    // An empty selection is sent as null rather than an empty array.
                    priceBookSetUpView.PriceBook.PriceBookCommissionStructures = SaveCommissionStructureElementMethod.ToArray();
                }
                else
                {
                    priceBookSetUpView.PriceBook.PriceBookCommissionStructures = null;
                }

                // ObjectID 0 is the signal for a new book: Insert with a creator. Any other value
                // is an Update with a last-updated user.
                if (priceBookSetUpView.PriceBook.ObjectID == 0)
                {
                    priceBookSetUpView.PriceBook.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Insert;
                    priceBookSetUpView.PriceBook.CreatedUserID = cSession.LogedInEmployeeID;
                }
                else
                {
                    priceBookSetUpView.PriceBook.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Update;
                    priceBookSetUpView.PriceBook.LastUpdatedUserID = cSession.LogedInEmployeeID;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Method to save
        /// </summary>
        /// <returns></returns>
        private bool Save()
        {
            try
            {
                // The returned ObjectID is copied back. A new book saved once as Insert is sent as
                // Update by the next SetSaveData. When the service returns null, ObjectID stays as
                // it was.
                var priceBook = priceBookModel.PriceBookSave(priceBookSetUpView.PriceBook);
                if (priceBook != null) priceBookSetUpView.PriceBook.ObjectID = priceBook.ObjectID;                
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Other Methods

        /// <summary>
        /// Method to retrieve connection type list
        /// </summary>
        /// <param name="bWithoutDeleted"></param>
        /// <returns></returns>
        private Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType[] GetConnectionTypeList(bool bWithoutDeleted)
        {
            try
            {
                List<Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType> returnList = new List<Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType>();
                Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType newItem;
                Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType existItem;
                List<Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType> lInitial = null;
                bool bChecked;

                // lInitial holds the book's connection types as loaded or last built. When
                // PriceBook or its array is null, every ticked type becomes an Insert.
                if (priceBookSetUpView.PriceBook != null && priceBookSetUpView.PriceBook.PriceBookConnectionTypes != null) lInitial = priceBookSetUpView.PriceBook.PriceBookConnectionTypes.ToList();

                // Loops over the reason IDs from NewConnection to Prepay inclusive. This assumes
                // those enum values are consecutive.
                for (int i = (int)hb_ConnectionReason.NewConnection; i <= (int)hb_ConnectionReason.Prepay; i++)
                {

                    switch (i)
                    {
                        case (int)hb_ConnectionReason.NewConnection:
                            bChecked = priceBookSetUpView.IsNewConnectionTypeSelected;
                            break;
                        case (int)hb_ConnectionReason.Upgrade:
                            bChecked = priceBookSetUpView.IsUpgradeConnectionTypeSelected;
                            break;
                        case (int)hb_ConnectionReason.Migration:
                            bChecked = priceBookSetUpView.IsMigrationConnectionTypeSelected;
                            break;
                        case (int)hb_ConnectionReason.Prepay:
                            bChecked = priceBookSetUpView.IsPrepayConnectionTypeSelected;
                            break;
                        default:
                            bChecked = false;
                            break;
                    }

                    // Each candidate is built for the view's current NetworkID only. Entries for
                    // other networks are handled after the loop.
                    newItem = new Calritro.View.Common.wsPriceBookAPI.PriceBookConnectionType { ConnectionTypeID = i, NetworkID = priceBookSetUpView.NetworkID };

                    // Example for network 3: stored New (ObjectID 7) and Upgrade (ObjectID 8),
                    // with New and Prepay ticked. The result is New Update 7, Upgrade Delete 8 and
                    // Prepay Insert with ObjectID 0. Migration is left out.
                    if (lInitial != null)
                    {
                        // Only stored entries (ObjectID above 0) count as existing. Copied books
                        // have their IDs zeroed, so they are treated as inserts.
                        existItem = lInitial.Find(f => f.ConnectionTypeID == i && f.NetworkID == priceBookSetUpView.NetworkID && f.ObjectID > 0);

                        if (existItem != null)
                        {
                            newItem.ObjectID = existItem.ObjectID;
                            if (bChecked) newItem.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Update;
                            else newItem.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Delete;
                        }
                        else
                        {
                            if (bChecked) newItem.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Insert;
                        }
                    }
                    else
                    {
                        if (bChecked) newItem.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Insert;
                    }

                    // An unticked type with no stored entry gets no state assigned and is dropped
                    // here when its state equals None.
                    if (newItem.ObjectState != Calritro.View.Common.wsPriceBookAPI.ObjectState.None) returnList.Add(newItem);
                }

                //another selected network elements to be marked as removed
                if (lInitial != null && lInitial.Count > 0)
                {
                    // These are the original objects from PriceBook. Their state is changed in
                    // place, not copied.
                    var lremoved = lInitial.FindAll(fa => fa.NetworkID != priceBookSetUpView.NetworkID);

                    if (lremoved != null && lremoved.Count > 0)
                    {
                        lremoved.ForEach(fe =>
                        {
                            fe.ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Delete;
                        });
                        returnList.AddRange(lremoved);
                    }
                }

                // When nothing is ticked and nothing is to be deleted, the result is null rather
                // than an empty array.
                if (returnList != null && returnList.Count > 0)
                {
                    if (bWithoutDeleted)
                    {
                        // With bWithoutDeleted, only Insert and Update entries are returned.
                        // Search stores these as the snapshot that IsSavingCredentialsValid
                        // compares with.
                        var lnotDeleted = returnList.FindAll(fa => fa.ObjectState != Calritro.View.Common.wsPriceBookAPI.ObjectState.Delete);
                        return (lnotDeleted != null ? lnotDeleted.ToArray() : null);
                    }
                    else
                    {
                        return returnList.ToArray();
                    }
                }
                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to sync saving structures
        /// </summary>
        /// <param name="lSavedStructure"></param>
        /// <param name="lNetworkStructure"></param>
        /// <returns>List</returns>
        private List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> SynchronizeElements(List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lSavedStructure,
                                                                                               List<Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure> lNetworkStructure, bool bIsCopy)
        {
            try
            {
                // Returns null if either list is null. Otherwise it changes the saved rows in
                // place, removes some of them from lSavedStructure itself, adds header rows, and
                // returns that same list object.
                if (lSavedStructure != null && lNetworkStructure != null)
                {
                    lSavedStructure.ForEach(fe =>
                    {
                        // A direct match needs both the same network element ID and the same
                        // product category.
                        var existInNetworkElelements = lNetworkStructure.Find(f => f.NetworkProductCategoryCommissionElementID == fe.NetworkProductCategoryCommissionElementID && f.ProductCategoryID == fe.ProductCategoryID);
                        // This is the fallback match by element type and name. It repoints a row
                        // when the network element was recreated under a new ID.
                        var existInNetworkElelementsDirectly = lNetworkStructure.Find(f => f.CommissionElementTypeID == fe.CommissionElementTypeID && f.NetworkProductCategoryCommissionElementName == fe.NetworkProductCategoryCommissionElementName);

                        // In copy mode every row's ObjectID is cleared before the status
                        // decisions. Every unmatched row then counts as unsaved and is removed
                        // below rather than kept as NotSynchronized.
                        if (bIsCopy) fe.ObjectID = 0;
                        // Every saved row starts unmarked, with TypeID 0. Filter methods such as
                        // SearchWithinResults set it again later.
                        fe.TypeID = 0;

                        // Example: saved row element 15 named "Bonus" of type A, while the network
                        // now has element 22 named "Bonus" of type A. The row takes ID 22 and that
                        // element's department and keeps its status.
                        if (fe.NetworkProductCategoryCommissionElementID > 0 && existInNetworkElelements == null)
                        {
                            if (existInNetworkElelementsDirectly == null)
                            {
                                // A saved row with no match is kept but marked NotSynchronized. An
                                // unsaved one is marked NotAddedToConnectionType, which means it
                                // is removed below.
                                if (fe.ObjectID > 0)
                                {
                                    fe.Status = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = (int)obhb_Statuses.NotSynchronized };
                                }
                                else
                                {
                                    fe.Status = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = (int)obhb_Statuses.NotAddedToConnectionType };
                                }
                            }
                            else
                            {
                                fe.NetworkProductCategoryCommissionElementID = existInNetworkElelementsDirectly.NetworkProductCategoryCommissionElementID;
                                fe.ProductDepartmentID = existInNetworkElelementsDirectly.ProductDepartmentID;
                            }
                        }
                        else
                        {
                            // Rows without a network element ID, or with a direct match, take
                            // their department from the network. A row whose category is missing
                            // keeps its old department.
                            if (existInNetworkElelements == null)
                            {
                                var tmpRef = lNetworkStructure.Find(f => f.ProductCategoryID == fe.ProductCategoryID);
                                if (tmpRef != null) fe.ProductDepartmentID = tmpRef.ProductDepartmentID;
                            }
                            else
                            {
                                fe.ProductDepartmentID = existInNetworkElelements.ProductDepartmentID;
                            }
                        }
                    });

                    // The category pass marks rows whose whole product category is gone from the
                    // network, even when their element ID is 0 and they skipped the checks above.
                    List<int> categories = lSavedStructure.Select(f => f.ProductCategoryID).Distinct().ToList();
                    List<int> lNetEL = lNetworkStructure.Select(f => f.ProductCategoryID).Distinct().ToList();
                    List<int> removeCategories = new List<int>();

                    categories.ForEach(fe =>
                    {
                        var existCat = lNetEL.Find(f => fe == f);
                        // Find returns 0 when the category is absent from the network list. Those
                        // categories get the same status rules as unmatched rows.
                        if (existCat == 0)
                        {
                            removeCategories.Add(fe);
                        }
                    });

                    if (removeCategories != null && removeCategories.Count > 0)
                    {
                        removeCategories.ForEach(fe =>
                        {
                            // Every row of a removed category is marked, including header rows and
                            // rows that matched by name. Saved rows become NotSynchronized and
                            // unsaved rows NotAddedToConnectionType.
                            var selectedCats = lSavedStructure.FindAll(fa => fa.ProductCategoryID == fe);
                            if (selectedCats != null && selectedCats.Count > 0)
                            {
                                selectedCats.ForEach(fei =>
                                {
                                    if (fei.ObjectID > 0)
                                    {
                                        fei.Status = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = (int)obhb_Statuses.NotSynchronized };
                                    }
                                    else
                                    {
                                        fei.Status = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = (int)obhb_Statuses.NotAddedToConnectionType };
                                    }
                                });
                            }
                        });
                    }

                    // Only unsaved, unplaceable rows are removed. Saved ones stay so their
                    // deletion state is not lost.
                    var lheader = lSavedStructure.FindAll(fa => fa.Status != null && fa.Status.ID == (int)obhb_Statuses.NotAddedToConnectionType);
                    if (lheader != null && lheader.Count > 0)
                    {
                        lheader.ForEach(fe =>
                        {
                            lSavedStructure.Remove(fe);
                        });
                    }

                    // If every row was removed, no headers are added, and the empty list is
                    // returned rather than null.
                    if (lSavedStructure != null && lSavedStructure.Count > 0)
                    {
                        lNetEL.ForEach(fe =>
                        {
                            // Example: the network has categories 2 and 5, and saved rows exist
                            // only in 2. One Header row is added for 5, with the department of the
                            // first network element in category 5 and element ID 0.
                            var exitElements = lSavedStructure.Find(f => f.ProductCategoryID == fe);
                            // serialNo is declared inside the lambda, so every header row added
                            // here gets SerialNumber 10000.
                            int serialNo = 10000;

                            if (exitElements == null)
                            {
                                var existProduct = lNetworkStructure.Find(f => f.ProductCategoryID == fe);
                                var tmpRef = new Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure
                                {
                                    ProductCategoryID = fe,
                                    OwnerTypeID = (int)hb_CommissionOwnerType.Header,
                                    CommissionElementName = "Header",
                                    ProductDepartmentID = existProduct == null ? 0 : existProduct.ProductDepartmentID,
                                    NetworkProductCategoryCommissionElementID = 0,
                                    CommissionMarginTypeID = (int)hb_CommissionMarginType.Fixed,
                                    CommissionElementTypeID = (int)hb_CommissionElementType.FullCommission,
                                    SerialNumber = serialNo++
                                };
                                lSavedStructure.Add(tmpRef);
                            }
                        });
                    }
                    return lSavedStructure;
                }
                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to load price book
        /// </summary>
        /// <param name="bIsCopy"></param>
        private void LoadPriceBook(bool bIsCopy)
        {
            try
            {
                // Loads only when the view already holds a PriceBook with a non-zero ObjectID.
                // Callers set at least that ID first, for example the stub made by
                // CopyPriceBookExistingCommission.
                if (priceBookSetUpView.PriceBook != null && priceBookSetUpView.PriceBook.ObjectID != 0)
                {
                    var tmpParams = new Calritro.View.Common.wsPriceBookAPI.PriceBookSelectParam
                    {
                        PriceBookID = priceBookSetUpView.PriceBook.ObjectID,
                        IsWithConnectionTypes = true,
                        IsWithStructure = true
                    };

                    var priceBook = priceBookModel.PriceBookSelect(tmpParams);                    
                    if (priceBook != null)
                    {
                        // The loaded book replaces the view's PriceBook outright, so any unsaved
                        // header built by SetSaveData is discarded.
                        priceBookSetUpView.PriceBook = priceBook;

                        // In copy mode the name, effective date and category already on the view
                        // are kept. The copy is reset to active and unpublished and gets ObjectID
                        // 0, so its first save is an Insert.
                        if (bIsCopy)
                        {
                            priceBookSetUpView.PriceBook.ObjectID = 0;
                            priceBookSetUpView.IsActive = true;
                            priceBookSetUpView.IsPublished = false;

                            // ToList copies the array but not its elements, so clearing ObjectID
                            // here changes the connection types held by PriceBook.
                            if ((priceBookSetUpView.PriceBook.PriceBookConnectionTypes != null && priceBookSetUpView.PriceBook.PriceBookConnectionTypes.ToList().Count > 0)) priceBookSetUpView.PriceBook.PriceBookConnectionTypes.ToList().ForEach(fe => { fe.ObjectID = 0; });
                        }
                        else
                        {
                            priceBookSetUpView.PriceBookName = priceBook.PriceBookName;
                            // Convert.ToDateTime turns the book's EffectiveDate into a plain
                            // DateTime for the view.
                            priceBookSetUpView.EffectiveDate = Convert.ToDateTime(priceBook.EffectiveDate);
                            priceBookSetUpView.IsActive = priceBook.IsActive;
                            priceBookSetUpView.IsPublished = priceBook.IsPublished;
                            priceBookSetUpView.PriceBookCategoryID = priceBook.PriceBookCategoryID;                            
                        }

                        // A book with no connection types leaves NetworkID and the four ticks as
                        // they were on the view.
                        if (priceBook.PriceBookConnectionTypes != null && priceBook.PriceBookConnectionTypes.ToList().Count > 0)
                        {
                            var cntypes = priceBook.PriceBookConnectionTypes.ToList();
                            var uniqueTypes = cntypes.Select(s => s.NetworkID).Distinct().ToList();
                            // Only one network per book is shown. The first network found among
                            // the connection types becomes the selection, and the ticks are read
                            // for that network only.
                            if (uniqueTypes != null && uniqueTypes.Count > 0) priceBookSetUpView.NetworkID = uniqueTypes.FirstOrDefault();

                            // Example: a book holding New for network 3 and Upgrade for network 4,
                            // with network 3 picked, ticks only New. The other three ticks are
                            // cleared.
                            priceBookSetUpView.IsNewConnectionTypeSelected = cntypes.Find(f => f.NetworkID == priceBookSetUpView.NetworkID && f.ConnectionTypeID == (int)hb_ConnectionReason.NewConnection) == null ? false : true;

                            priceBookSetUpView.IsUpgradeConnectionTypeSelected = cntypes.Find(f => f.NetworkID == priceBookSetUpView.NetworkID && f.ConnectionTypeID == (int)hb_ConnectionReason.Upgrade) == null ? false : true;

                            priceBookSetUpView.IsMigrationConnectionTypeSelected = cntypes.Find(f => f.NetworkID == priceBookSetUpView.NetworkID && f.ConnectionTypeID == (int)hb_ConnectionReason.Migration) == null ? false : true;

                            priceBookSetUpView.IsPrepayConnectionTypeSelected = cntypes.Find(f => f.NetworkID == priceBookSetUpView.NetworkID && f.ConnectionTypeID == (int)hb_ConnectionReason.Prepay) == null ? false : true;
                        }

                        // A book with no structure rows triggers no search, so the grid and the
                        // network element list stay as they were.
                        if (priceBook.PriceBookCommissionStructures != null && priceBook.PriceBookCommissionStructures.ToList().Count > 0)
                        {
                            // The search must run first so that the network element list matches
                            // the loaded network and ticks before syncing.
                            Search(false);
                            // Search(false) refreshes the element list and drop-downs without
                            // replacing the grid. The synchronized rows from the loaded book then
                            // become the grid.
                            priceBookSetUpView.CommissionStructureElementList = SynchronizeElements(priceBook.PriceBookCommissionStructures.ToList(), priceBookSetUpView.NetworkCommissionElementList, bIsCopy);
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
        /// Method to list filter results
        /// </summary>
        private void SearchWithinResults()
        {
            try
            {
                // Nothing happens when the grid is null, and ChangedCommissionStructureElementList
                // is then left as it was.
                if (priceBookSetUpView.CommissionStructureElementList != null)
                {
                    var lAllElements = priceBookSetUpView.CommissionStructureElementList;
                    int pCategorytype = priceBookSetUpView.SearchProductCategoryID;
                    int pDepartment = priceBookSetUpView.SearchDepartmentID;
                    int conType = priceBookSetUpView.SearchConnectionTypeID;
                    // Every row is marked is_Breakdown first. Only rows that pass the filters
                    // below are cleared back to 0.
                    lAllElements.ForEach(fe =>
                    {
                        fe.TypeID = (int)hb_SearchType.is_Breakdown;
                    });

                    // Worked example: department 0, category 7, no connection type. Every category
                    // 7 row that is not NotSynchronized is selected and gets TypeID 0. All other
                    // rows keep is_Breakdown.
                    var tmpReturn = lAllElements.FindAll(fa => (fa.Status == null || fa.Status.ID != (int)obhb_Statuses.NotSynchronized) && (pDepartment == 0 || fa.ProductDepartmentID == pDepartment) && (pCategorytype == 0 || fa.ProductCategoryID == pCategorytype));
                    if (tmpReturn != null && tmpReturn.Count > 0)
                    {

                        if (conType > 0)
                        {
                            var searchParams = new Calritro.View.Common.wsPriceBookAPI.NetworkProductCategoryCommissionElementSearchParam()
                            {
                                EffectiveDate = priceBookSetUpView.EffectiveDate,
                                NetworkID = priceBookSetUpView.NetworkID,
                                IsNew = (conType == (int)hb_ConnectionReason.NewConnection),
                                IsUpgrade = (conType == (int)hb_ConnectionReason.Upgrade),
                                IsMigration = (conType == (int)hb_ConnectionReason.Migration),
                                IsPrepay = (conType == (int)hb_ConnectionReason.Prepay)
                            };

                            var tmp = priceBookModel.NetworkProductCategoryCommissionElementList(searchParams);
                            if (tmp != null && tmp.Count > 0)
                            {
                                List<int> categories = tmp.Select(s => s.ProductCategoryID).Distinct().ToList();
                                tmpReturn.ForEach(fe =>
                                {
                                    // A zero from Find means the category is not covered, so that
                                    // row keeps is_Breakdown.
                                    var existWithSelectd = categories.Find(f => f == fe.ProductCategoryID);
                                    if (existWithSelectd != 0) fe.TypeID = 0;
                                });
                            }
                        }
                        else
                        {
                            tmpReturn.ForEach(fe =>
                            {
                                fe.TypeID = 0;
                            });
                        }
                    }

                    priceBookSetUpView.CommissionStructureElementList = lAllElements;
                    // The filtered set becomes the changed list. SetSaveData and
                    // ValidateDurationElements start from it, so a save sends only rows from the
                    // last filtered set that are still inside the filters.
                    priceBookSetUpView.ChangedCommissionStructureElementList = tmpReturn;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #region Reset Methods

        /// <summary>
        /// Method to reset values
        /// </summary>
        private void ResetValues()
        {
            try
            {
                // Each drop-down goes back to its placeholder alone, but only when BindLookups has
                // filled the matching lookup list.
                if (priceBookSetUpView.ProductDepartmentLookUpList != null && priceBookSetUpView.ProductDepartmentLookUpList.Count > 0)
                    priceBookSetUpView.ProductDepartmentViewList = priceBookSetUpView.ProductDepartmentLookUpList.FindAll(f => f.ID == 0);

                if (priceBookSetUpView.ConnectionTypeLookUpList != null && priceBookSetUpView.ConnectionTypeLookUpList.Count > 0)
                    priceBookSetUpView.ConnectionTypeViewList = priceBookSetUpView.ConnectionTypeLookUpList.FindAll(f => f.ID == 0);

                if (priceBookSetUpView.ProductCategoryLookUpList != null && priceBookSetUpView.ProductCategoryLookUpList.Count > 0)
                    priceBookSetUpView.ProductCategoryViewList = priceBookSetUpView.ProductCategoryLookUpList.FindAll(f => f.ID == 0);

                // PriceBook, the network lists, the grid and the search snapshot are cleared.
                // ChangedCommissionStructureElementList is not reset here.
                priceBookSetUpView.PriceBook = null;
                priceBookSetUpView.MappingNetworkCommissionElementList = null;
                priceBookSetUpView.NetworkCommissionElementList = null;
                priceBookSetUpView.CommissionStructureElementList = null;
                priceBookSetUpView.SearchedCredentials = null;
                // The default effective date is the first day of next month. For example, 15 March
                // gives 1 April and 20 December gives 1 January of the next year.
                priceBookSetUpView.EffectiveDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1).AddMonths(1);                
                priceBookSetUpView.NetworkID = 0;
                priceBookSetUpView.PriceBookCategoryID = 0;
                // An empty name, not null, keeps the Trim call in ValidateSave from failing after
                // a reset.
                priceBookSetUpView.PriceBookName = string.Empty;
                priceBookSetUpView.IsActive = true;
                priceBookSetUpView.IsPublished = false;
                priceBookSetUpView.SearchDepartmentID = 0;
                priceBookSetUpView.SearchConnectionTypeID = 0;
                priceBookSetUpView.SearchProductCategoryID = 0;
               

                // All four connection types start ticked, so a plain search after a reset asks for
                // every type.
                priceBookSetUpView.IsNewConnectionTypeSelected = true;
                priceBookSetUpView.IsUpgradeConnectionTypeSelected = true;
                priceBookSetUpView.IsMigrationConnectionTypeSelected = true;
                priceBookSetUpView.IsPrepayConnectionTypeSelected = true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region recalculate Methods

        /// <summary>
        /// Method to calculate default commission values
        /// </summary>
        /// <returns></returns>
        private bool CalculateDefaultCommissionValues()
        {
            try
            {
                // The view's PriceBook must not be null here. Its ObjectID is converted to int
                // through its string form, and the current grid filters go to the service as they
                // stand.
                bool bSuccess = priceBookModel.PriceBookCommissionDefaultCalculate(new Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionDefaultValueCalculateParam
                {
                    PriceBookID = int.Parse(priceBookSetUpView.PriceBook.ObjectID.ToString()),
                    NetworkID = priceBookSetUpView.NetworkID,
                    EffectiveDate = priceBookSetUpView.EffectiveDate,
                    EmployeeID = cSession.LogedInEmployeeID,
                    ProductCategoryID = priceBookSetUpView.SearchProductCategoryID,
                    DepartmentID = priceBookSetUpView.SearchDepartmentID,
                    ConnectionTypeID = priceBookSetUpView.SearchConnectionTypeID
                });

                if (!bSuccess) return false;
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Copy Methods

        /// <summary>
        /// Method to copy price book commission elements
        /// </summary>
        /// <param name="IsCopyExistingCommission"></param>
        /// <returns></returns>
        private bool CopyPriceBookCommission(bool IsCopyExistingCommission)
        {
            try
            {
                // Copies commissions from CopyPriceBookID into the current book, identified by its
                // ObjectID. PriceBook must not be null. The name, category and effective date are
                // also sent from the view.
                bool bSuccess = priceBookModel.CopyPriceBookCommission(new Calritro.View.Common.wsPriceBookAPI.CopyPriceBookCommissionParam
                {
                    PriceBookID = int.Parse(priceBookSetUpView.PriceBook.ObjectID.ToString()),
                    CopyPriceBookID = priceBookSetUpView.CopyPriceBookID,
                    EmployeeID = cSession.LogedInEmployeeID,
                    IsCopyExistingCommission = IsCopyExistingCommission,
                    PriceBookCategoryID = priceBookSetUpView.PriceBookCategoryID,
                    PriceBookName = priceBookSetUpView.PriceBookName,
                    EffectiveFrom = priceBookSetUpView.EffectiveDate
                });
                if (!bSuccess) return false;
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to copy price book commission elements existing commissions
        /// </summary>
        /// <param name="IsCopyExistingCommission"></param>
        /// <returns></returns>
        private int CopyPriceBookExistingCommission(bool IsCopyExistingCommission)
        {
            try
            {
                // No PriceBookID is sent. The service returns a number, and a positive value
                // becomes the ObjectID of a stub PriceBook that OnLoad can then fetch in full.
                var bSuccess = priceBookModel.CopyPriceBookExistingCommission(new Calritro.View.Common.wsPriceBookAPI.CopyPriceBookCommissionParam
                {
                    CopyPriceBookID = priceBookSetUpView.CopyPriceBookID,
                    EmployeeID = cSession.LogedInEmployeeID,
                    IsCopyExistingCommission = IsCopyExistingCommission,
                    PriceBookCategoryID = priceBookSetUpView.PriceBookCategoryID,
                    PriceBookName = priceBookSetUpView.PriceBookName,
                    EffectiveFrom = priceBookSetUpView.EffectiveDate
                });

                // Zero or a negative result leaves the view's PriceBook unchanged and is returned
                // as it is.
                if (bSuccess > 0)
                {
                    priceBookSetUpView.PriceBook = new Calritro.View.Common.wsPriceBookAPI.PriceBook() { ObjectID = Convert.ToInt64(bSuccess) };
                }

                return Convert.ToInt32(bSuccess);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeletePriceBooks

        /// <summary>
        /// Method to delete price book
        /// </summary>        
        private bool DeletePriceBook()
        {
            try
            {
                // Only the ID and the Delete state are sent, and the reply is not read. The method
                // returns true unless the call throws, and the view's PriceBook is not cleared.
                var tmp = priceBookModel.PriceBookSave(new Calritro.View.Common.wsPriceBookAPI.PriceBook
                {
                    ObjectID = priceBookSetUpView.PriceBook.ObjectID,
                    ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState.Delete
                });
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #endregion

        #region Events

        #region Form Load Methods

        /// <summary>
        /// Method to run on form load
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Search Methods

        /// <summary>
        /// Method to run on search
        /// </summary>
        public void OnSearch()
        {
            try
            {                
                // A failed network check leaves the grid and all lists unchanged. ValidateSearch
                // has already set the message.
                if (ValidateSearch())
                {
                    // Two paths: with existing grid rows, the filters are cleared, the elements
                    // are refreshed and the rows are synchronized with them. With an empty grid,
                    // the network elements become the new rows.
                    if (priceBookSetUpView.CommissionStructureElementList != null && priceBookSetUpView.CommissionStructureElementList.Count > 0)
                    {
                        // The filters are zeroed before the search so that later filtering starts
                        // from the whole refreshed set.
                        priceBookSetUpView.SearchProductCategoryID = 0;
                        priceBookSetUpView.SearchDepartmentID = 0;
                        priceBookSetUpView.SearchConnectionTypeID = 0;

                        Search(false);
                        priceBookSetUpView.CommissionStructureElementList = SynchronizeElements(priceBookSetUpView.CommissionStructureElementList, priceBookSetUpView.NetworkCommissionElementList, false);
                    }
                    else
                    {
                        Search(true);
                    }                  
                }
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Save Methods

        /// <summary>
        /// Method to run on save
        /// </summary>
        /// <returns></returns>
        public bool OnSave(bool bWithPublish)
        {
            try
            {
                // SetSaveData runs before validation because ValidateSave reads the PriceBook it
                // builds. PriceBook is updated even when validation then fails.
                SetSaveData(bWithPublish);
                if (ValidateSave())
                {
                    if (bWithPublish)
                    {
                        // The publish prompt appears only after validation passes. Declining
                        // returns false with no save and no message.
                        if (!priceBookSetUpView.Confirm(mCommon.TranslateText("Price book header details cannot be altered after publish. do you wish to continue?"))) return false;
                    }

                    if (Save())
                    {
                        // The success message is skipped when IsIgnoreSaveConfirmations is set,
                        // but true is still returned to the caller.
                        if(!priceBookSetUpView.IsIgnoreSaveConfirmations) priceBookSetUpView.ShowMessage = mCommon.TranslateText(SAVE_SUCCESS);
                        return true;
                    }
                    else
                    {
                        if (!priceBookSetUpView.IsIgnoreSaveConfirmations) priceBookSetUpView.ErrorMessage = mCommon.TranslateText(SAVE_FAIL);
                    }
                }
                return false;
            }
            catch (Exception ex)
            {                
                throw ex;
            }
        }
        #endregion

        #region Price Book Methods

        /// <summary>
        /// Method to run on load
        /// </summary>
        /// <param name="bIsCopy"></param>
        public void OnLoad(bool bIsCopy)
        {
            try
            {
                // bIsCopy chooses between editing the loaded book and preparing a copy of it with
                // ObjectID 0.
                LoadPriceBook(bIsCopy);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Network Elements

        /// <summary>
        /// Method to run on network element
        /// </summary>
        /// <param name="iProductCategoryID"></param>
        /// <param name="bRemoveUtilized"></param>
        /// <returns></returns>
        public List<Calritro.View.Common.wsUtilityAPI.ReferenceData> OnLoadNetworkElements(int iProductCategoryID, bool bRemoveUtilized)
        {
            try
            {
                // The result may be null when no search has run.
                return NetworkElementList(iProductCategoryID, bRemoveUtilized);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to run on network element changed
        /// </summary>
        /// <param name="iNetworkElementID"></param>
        /// <returns></returns>
        public int OnNetworkElementSelect(int iNetworkElementID)
        {
            try
            {
                // Returns 0 when the element is unknown or no search has loaded elements.
                return NetworkElementType(iNetworkElementID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to run on search within results
        /// </summary>
        public void OnSearchWithinResults()
        {
            try
            {
                // The caller sets the three Search... filter IDs on the view before calling this.
                SearchWithinResults();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Reset Methods

        /// <summary>
        /// Method to run on reset
        /// </summary>
        public void OnReset()
        {
            try
            {
                // Everything except ChangedCommissionStructureElementList goes back to its start
                // state.
                ResetValues();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Other Methods

        /// <summary>
        /// Method to check any header values changed without saving
        /// </summary>
        /// <returns></returns>
        public bool IsHeaderValuesChanged()
        {
            try
            {
                // This writes the current view values into PriceBook, creating one if needed, and
                // then compares. It returns false when no search has been made.
                SetSaveData(false);
                return (!IsSavingCredentialsValid());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to run on default commission value recalculations
        /// </summary>
        /// <returns></returns>
        public bool OnDefaultCommissionValueRecalculate()
        {
            try
            {
                // Both outcomes are reported through ShowMessage, and the caller also gets the
                // result.
                if (CalculateDefaultCommissionValues())
                {
                    priceBookSetUpView.ShowMessage = mCommon.TranslateText("Default Value Calculation Successful");
                    return true;
                }
                else
                {
                    priceBookSetUpView.ShowMessage = mCommon.TranslateText("Default Value Calculation Failed");
                    return false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to run on copy pricebook commission
        /// </summary>
        /// <param name="IsCopyExistingCommission"></param>
        /// <returns></returns>
        public bool OnCopyPriceBookCommission(bool IsCopyExistingCommission)
        {
            try
            {
                // Passes the model's result through, and an exception reaches the caller as it is.
                return CopyPriceBookCommission(IsCopyExistingCommission);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to run on copy pricebook existing commission
        /// </summary>
        /// <param name="IsCopyExistingCommission"></param>
        /// <returns></returns>
        public int OnCopyPriceBookExistingCommission(bool IsCopyExistingCommission)
        {
            try
            {
                // Returns the service's number, and the view's PriceBook is replaced only when it
                // is positive.
                return CopyPriceBookExistingCommission(IsCopyExistingCommission);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Method to run on delete price book
        /// </summary>
        /// <returns></returns>
        public bool OnDeletePriceBook()
        {
            try
            {
                // Returns true whenever the delete call does not throw.
                return DeletePriceBook();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #endregion
        /// <summary>
        /// Limits the category drop-down to categories of network elements in the selected
        /// department. Department 0 lists all of them. Does nothing when no search has loaded
        /// elements.
        /// </summary>
        public void ProductCategoryByDepartment()
        {
            try
            {
                // Example: elements in department 1 with categories 10 and 11, and department 2
                // with category 12. SearchDepartmentID 1 gives the placeholder, 10 and 11.
                // Department 0 gives all three.
                if (priceBookSetUpView.NetworkCommissionElementList != null)
                {
                    List<Calritro.View.Common.wsUtilityAPI.ReferenceData> pdl = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                    pdl.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = 0 });
                    int pDepartment = priceBookSetUpView.SearchDepartmentID;
                    List<int> categories = priceBookSetUpView.NetworkCommissionElementList.FindAll(fa => pDepartment == 0 || fa.ProductDepartmentID == pDepartment).Select(s => s.ProductCategoryID).Distinct().ToList();
                    categories.ForEach((f) =>
                    {
                        // ProductCategoryLookUpList must be set by BindLookups first, and
                        // categories missing from it are skipped.
                        var category = priceBookSetUpView.ProductCategoryLookUpList.Find((s) => s.ID == f);
                        if (category != null) pdl.Add(category);
                    });
                    priceBookSetUpView.ProductCategoryViewList = pdl;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Method to retrieve product category drop down list
        /// </summary>
        /// <returns></returns>
        private List<Calritro.View.Common.wsUtilityAPI.ReferenceData> ProductCategoryList()
        {
            try
            {
                List<Calritro.View.Common.wsUtilityAPI.ReferenceData> pdl = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>();
                pdl.Insert(0, new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = 0 });
                int pDepartment = priceBookSetUpView.SearchDepartmentID;
                if (priceBookSetUpView.NetworkCommissionElementList != null)
                {
                    // Every category of the network elements is listed, in first-appearance order,
                    // whatever department is selected. ProductCategoryByDepartment does the
                    // department narrowing.
                    List<int> categories = priceBookSetUpView.NetworkCommissionElementList.Select(s => s.ProductCategoryID).Distinct().ToList();
                    categories.ForEach((f) =>
                    {
                        var category = priceBookSetUpView.ProductCategoryLookUpList.Find((s) => s.ID == f);
                        if (category != null) pdl.Add(category);
                    });
                }

                return pdl;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same marking as SearchWithinResults, but only the full list is written back.
        /// ChangedCommissionStructureElementList is left untouched.
        /// </summary>
        private void SaveSearchResults()
        {
            try
            {
                if (priceBookSetUpView.CommissionStructureElementList != null)
                {
                    var lAllElements = priceBookSetUpView.CommissionStructureElementList;
                    int pDepartment = priceBookSetUpView.SearchDepartmentID;
                    int conType = priceBookSetUpView.SearchConnectionTypeID;
                    int pCategorytype = priceBookSetUpView.SearchProductCategoryID;
                    lAllElements.ForEach(fe =>
                    {
                        fe.TypeID = (int)hb_SearchType.is_Breakdown;
                    });

                    // Rows marked NotSynchronized are never selected here, so they keep
                    // is_Breakdown.
                    var tmpReturn = lAllElements.FindAll(fa => (fa.Status == null || fa.Status.ID != (int)obhb_Statuses.NotSynchronized) && (pDepartment == 0 || fa.ProductDepartmentID == pDepartment) && (pCategorytype == 0 || fa.ProductCategoryID == pCategorytype));
                    if (tmpReturn != null && tmpReturn.Count > 0)
                    {

                        if (conType > 0)
                        {
                            var searchParams = new Calritro.View.Common.wsPriceBookAPI.NetworkProductCategoryCommissionElementSearchParam()
                            {
                                EffectiveDate = priceBookSetUpView.EffectiveDate,
                                NetworkID = priceBookSetUpView.NetworkID,
                                IsNew = (conType == (int)hb_ConnectionReason.NewConnection),
                                IsUpgrade = (conType == (int)hb_ConnectionReason.Upgrade),
                                IsMigration = (conType == (int)hb_ConnectionReason.Migration),
                                IsPrepay = (conType == (int)hb_ConnectionReason.Prepay)
                            };

                            var tmp = priceBookModel.NetworkProductCategoryCommissionElementList(searchParams);
                            if (tmp != null && tmp.Count > 0)
                            {
                                List<int> categories = tmp.Select(s => s.ProductCategoryID).Distinct().ToList();
                                tmpReturn.ForEach(fe =>
                                {
                                    var existWithSelectd = categories.Find(f => f == fe.ProductCategoryID);
                                    if (existWithSelectd != 0) fe.TypeID = 0;
                                });
                            }
                        }
                        else
                        {
                            tmpReturn.ForEach(fe =>
                            {
                                fe.TypeID = 0;
                            });
                        }
                    }

                    priceBookSetUpView.CommissionStructureElementList = lAllElements;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
