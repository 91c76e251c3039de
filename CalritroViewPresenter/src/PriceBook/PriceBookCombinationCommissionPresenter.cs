/*
 * Loads the commission rows of one price book through PriceBookModel, fills the view's filter
 * lists from them, narrows the rows in memory on each search and writes the shown rows into an
 * Excel template on export. The presenter keeps no row state of its own: the lookups, the
 * unfiltered base list (PriceBookCombinationCommissionSearchList) and the displayed list
 * (PriceBookCombinationCommissionViewList) all live on the view and are read back by later calls.
 * OnFormLoad must run first, because the search and export paths read lists that only BindLookups
 * and LoadData put on the view.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View;
using Calritro.View.Common;
using Calritro.View.PriceBook;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using SysDataType = Calritro.Enumerators.ReferenceTypes;
using ImportExportTemplatePageType = Calritro.View.PriceBook.ImportExportTemplateEnum;

namespace Calritro.View.Presenter.PriceBook
{
    public class PriceBookCombinationCommissionPresenter
    {
        #region members
        /// <summary>
        /// The view is both the input (search criteria, flags, file name) and the output (lists,
        /// messages) of every method here.
        /// </summary>
        private IPriceBookCombinationCommissionView priceBookCombinationCommissionView = null;
        /// <summary>
        /// Created by the constructor and used for every data fetch; it is not shared with other
        /// presenters.
        /// </summary>
        private PriceBookModel priceBookModel = null;
        #endregion members

        #region constructor
        public PriceBookCombinationCommissionPresenter(IPriceBookCombinationCommissionView pPriceBookCombinationCommissionView)
        {
            priceBookModel = new PriceBookModel();
            this.priceBookCombinationCommissionView = pPriceBookCombinationCommissionView;
        }
        #endregion constructor

        #region function
        /// <summary>
        /// Fills the view's full connection-type and product-category lookups, and resets the three
        /// filter lists to hold only their ID 0 entry until LoadData rebuilds them from real rows.
        /// </summary>
        private void BindLookups()
        {
            List<ReferenceData> producttLookUpList = null;
            try
            {
                List<ReferenceData> lookupList = priceBookModel.SetupViewLookUpList();

                producttLookUpList = (from p in lookupList where p.DataType == (int)SysDataType.ConnectionType select p).ToList<ReferenceData>();
                if (producttLookUpList == null) producttLookUpList = new List<ReferenceData>();
                // Both extra entries are inserted at index 0, so Prepay ends up ahead of Not Set
                // here; the lookup list below is re-sorted by ID, which makes the insertion order
                // irrelevant to it.
                producttLookUpList.Insert(0, new ReferenceData { ID = (int)ConnectionType.NotSet, Name = mCommon.TranslateText("<<Not Set>>", string.Empty), DataType = (int)SysDataType.ConnectionType });
                producttLookUpList.Insert(0, new ReferenceData { ID = (int)ConnectionType.Prepay, Name = mCommon.TranslateText("Prepay", string.Empty), DataType = (int)SysDataType.ConnectionType });
                    
                // Only entries whose ID is 0 are kept, so the connection filter starts out with
                // nothing but that entry.
                priceBookCombinationCommissionView.ConnectionTypeViewList = producttLookUpList.FindAll(s => s.ID == 0);
                priceBookCombinationCommissionView.ConnectionTypeLookUpList = producttLookUpList.OrderBy(s => s.ID).ToList<ReferenceData>();

                producttLookUpList = (from p in lookupList where p.DataType == (int)SysDataType.ProductCategory select p).ToList<ReferenceData>();
                if (producttLookUpList == null) producttLookUpList = new List<ReferenceData>();
                // The product-category lookup gets its own Not Set entry with ID 0, which the two
                // category filter lists below keep as their only item.
                producttLookUpList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", string.Empty), DataType = 36 });

                priceBookCombinationCommissionView.TariffCategoryViewList = producttLookUpList.FindAll(s => s.ID == 0);
                priceBookCombinationCommissionView.HandsetCategoryViewList = producttLookUpList.FindAll(s => s.ID == 0);
                // This sorted list is the one source that TariffCategoryList and
                // HandsetCategoryList resolve IDs against, so it must be set before either runs.
                priceBookCombinationCommissionView.ProductCategoryLookUpList = producttLookUpList.OrderBy(s => s.ID).ToList<ReferenceData>();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Builds the tariff filter list: a Not Set entry with ID 0 first, then one lookup entry
        /// for each distinct ProductCategoryID found in the rows, in the order those IDs first
        /// appear. For example, rows with category IDs 7, 3, 7 give Not Set, 7, 3. IDs missing from
        /// the lookup are skipped, and a null row list yields only Not Set.
        /// </summary>
        private List<ReferenceData> TariffCategoryList(List<PriceBookCommission> combinationList)
        {
            try
            {
                List<ReferenceData> pdl = new List<ReferenceData>();
                pdl.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", string.Empty), DataType = (int)SysDataType.NotSet });
                if (combinationList != null)
                {
                    List<int> productCategoryIDList = combinationList.Select(s=>s.ProductCategoryID).Distinct().ToList<int>();
                    List<ReferenceData> viewList = priceBookCombinationCommissionView.ProductCategoryLookUpList;
                    productCategoryIDList.ForEach(f =>
                    {
                        ReferenceData r = viewList.Find(s => s.ID == f);
                        if (r != null) pdl.Add(r);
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
        /// Same construction as TariffCategoryList, but keyed on HandsetCategoryID; handset
        /// categories are resolved against the same product-category lookup.
        /// </summary>
        private List<ReferenceData> HandsetCategoryList(List<PriceBookCommission> combinationList)
        {
            try
            {
                List<ReferenceData> pdl = new List<ReferenceData>();
                pdl.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", string.Empty), DataType = (int)SysDataType.NotSet });
                if (combinationList != null)
                {
                    List<int> productCategoryIDList = combinationList.Select(s => s.HandsetCategoryID).Distinct().ToList<int>();
                    List<ReferenceData> viewList = priceBookCombinationCommissionView.ProductCategoryLookUpList;
                    productCategoryIDList.ForEach(f =>
                    {
                        ReferenceData r = viewList.Find(s => s.ID == f);
                        if (r != null) pdl.Add(r);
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
        /// Returns an empty list when the connection lookup is null or empty. Otherwise it returns
        /// Not Set followed by the lookup entries for each connection type the view flags as
        /// selected, always in the order New, Upgrade, Migration, Prepay.
        /// </summary>
        private List<ReferenceData> ConnectionTypeList()
        {
            try
            {
                List<ReferenceData> list = new List<ReferenceData>();
                if (priceBookCombinationCommissionView.ConnectionTypeLookUpList != null && priceBookCombinationCommissionView.ConnectionTypeLookUpList.Count > 0)
                {
                    list.Add(priceBookCombinationCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionType.NotSet));
                    if (priceBookCombinationCommissionView.IsNewConnectionTypeSelected) list.Add(priceBookCombinationCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionType.New));
                    if (priceBookCombinationCommissionView.IsUpgradeConnectionTypeSelected) list.Add(priceBookCombinationCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionType.Upgrade));
                    if (priceBookCombinationCommissionView.IsMigrationConnectionTypeSelected) list.Add(priceBookCombinationCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionType.Migration));
                    if (priceBookCombinationCommissionView.IsPrepayConnectionTypeSelected) list.Add(priceBookCombinationCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionType.Prepay));
                }
                return list;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Fetches the combination commission rows for the view's price book and then rebuilds all
        /// three filter lists, so the drop-downs only offer values that occur in the rows just
        /// loaded.
        /// </summary>
        private List<PriceBookCommission> LoadData()
        {
            try
            {
                PriceBookCommissionSearchParam sp = new PriceBookCommissionSearchParam
                {
                    PriceBookID = priceBookCombinationCommissionView.PriceBookID,
                    IsCombinationValue = true,
                    IsOnlyActive = priceBookCombinationCommissionView.SearchedIsOnlyActive
                };
                List<PriceBookCommission> pbcl = priceBookModel.PriceBookCommissionList(sp);
                // Storing the flag used for this fetch is what lets Search tell whether the cached
                // base list still matches the checkbox.
                priceBookCombinationCommissionView.PreviousSearchedIsOnlyActive = priceBookCombinationCommissionView.SearchedIsOnlyActive;
                priceBookCombinationCommissionView.HandsetCategoryViewList = HandsetCategoryList(pbcl);
                priceBookCombinationCommissionView.TariffCategoryViewList = TariffCategoryList(pbcl);
                priceBookCombinationCommissionView.ConnectionTypeViewList = ConnectionTypeList();
                return pbcl;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The same list instance becomes both the base list that Search filters from and the list
        /// shown on screen.
        /// </summary>
        private void LoadPriceBookCommission()
        {
            try
            {   
                List<PriceBookCommission> list = LoadData();                
                priceBookCombinationCommissionView.PriceBookCombinationCommissionSearchList = list;
                priceBookCombinationCommissionView.PriceBookCombinationCommissionViewList = list;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Each searched ID is written back only when it is positive and still present in the
        /// matching filter list after a rebuild; an ID of 0 or below, or one that is no longer
        /// listed, is left as the view holds it.
        /// </summary>
        private void RetainValues()
        {
            try
            {
                int handsetCategoryID = priceBookCombinationCommissionView.SearchedHandsetCategoryID;
                int tariffCategoryID = priceBookCombinationCommissionView.SearchedTariffCategoryID;
                int connectionTypeID = priceBookCombinationCommissionView.SearchedConnectionTypeID;
                if (handsetCategoryID > 0 && priceBookCombinationCommissionView.HandsetCategoryViewList.Find(f => f.ID == handsetCategoryID) != null) priceBookCombinationCommissionView.SearchedHandsetCategoryID = handsetCategoryID;
                if (tariffCategoryID > 0 && priceBookCombinationCommissionView.TariffCategoryViewList.Find(f => f.ID == tariffCategoryID) != null) priceBookCombinationCommissionView.SearchedTariffCategoryID = tariffCategoryID;
                if (connectionTypeID > 0 && priceBookCombinationCommissionView.ConnectionTypeViewList.Find(f => f.ID == connectionTypeID) != null) priceBookCombinationCommissionView.SearchedConnectionTypeID = connectionTypeID;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Reloads from the server only when the active checkbox changed since the last load;
        /// otherwise it filters the cached base list. Each filter below narrows the result of the
        /// previous one. Because FindAll returns new lists, the base list itself stays unfiltered
        /// for the next search.
        /// </summary>
        private void Search()
        {
            try
            {
                if(priceBookCombinationCommissionView.SearchedIsOnlyActive != priceBookCombinationCommissionView.PreviousSearchedIsOnlyActive) priceBookCombinationCommissionView.PriceBookCombinationCommissionSearchList = LoadData();
                List<PriceBookCommission> list = priceBookCombinationCommissionView.PriceBookCombinationCommissionSearchList;
                // A connection type is applied indirectly: the network's commission elements for
                // that type and the view's effective date decide which product categories qualify.
                if (priceBookCombinationCommissionView.SearchedConnectionTypeID > (int)ConnectionType.NotSet)
                {
                    int connectionType = priceBookCombinationCommissionView.SearchedConnectionTypeID;
                    NetworkProductCategoryCommissionElementSearchParam ssp = new NetworkProductCategoryCommissionElementSearchParam
                    {
                        EffectiveDate = priceBookCombinationCommissionView.EffectiveFrom,
                        NetworkID = priceBookCombinationCommissionView.NetworkID,
                        IsNew = (connectionType == (int)ConnectionType.New),
                        IsUpgrade = (connectionType == (int)ConnectionType.Upgrade),
                        IsMigration = (connectionType == (int)ConnectionType.Migration),
                        IsPrepay = (connectionType == (int)ConnectionType.Prepay)
                    };
                    List<PriceBookCommissionStructure> cs = priceBookModel.NetworkProductCategoryCommissionElementList(ssp);
                    // When no commission elements come back, the connection filter is skipped and
                    // all rows pass on unchanged.
                    if (cs != null && cs.Count > 0)
                    {
                        List<int> categories = cs.Select(s => s.ProductCategoryID).Distinct().ToList<int>();
                        List<PriceBookCommission> tmp = new List<PriceBookCommission>();
                        list.ForEach(fe =>
                        {
                            // List<int>.Find returns 0 when no element matches, so a row is kept
                            // only when the result differs from ProductCategory.NotSet. For
                            // example, with categories {5, 8}, a row in category 8 yields 8 and is
                            // kept.
                            int category = categories.Find(f => f == fe.ProductCategoryID);
                            if (category != (int)ProductCategory.NotSet) tmp.Add(fe);
                        });
                        list = tmp;                       
                    }
                }
                // The active flag is applied to the rows again in memory, on top of the flag that
                // was sent with the fetch.
                if (priceBookCombinationCommissionView.SearchedIsOnlyActive) list = list.FindAll(fa => fa.IsProductActive);
                if (priceBookCombinationCommissionView.SearchedHandsetCategoryID > (int)ProductCategory.NotSet) list = list.FindAll(fa => fa.HandsetCategoryID == priceBookCombinationCommissionView.SearchedHandsetCategoryID);
                // The tariff filter matches against ProductCategoryID, the same field
                // TariffCategoryList draws its entries from.
                if (priceBookCombinationCommissionView.SearchedTariffCategoryID > (int)ProductCategory.NotSet) list = list.FindAll(fa => fa.ProductCategoryID == priceBookCombinationCommissionView.SearchedTariffCategoryID);                
                // Name filters are trimmed, case-insensitive substring matches. For example, "
                // gal " matches a handset named "Galaxy S".
                if (!priceBookCombinationCommissionView.SearchedHandsetName.Trim().Equals(string.Empty)) list = list.FindAll(fa => fa.HandsetName.Trim().ToUpper().Contains(priceBookCombinationCommissionView.SearchedHandsetName.Trim().ToUpper()));
                if (!priceBookCombinationCommissionView.SearchedTariffName.Trim().Equals(string.Empty)) list = list.FindAll(fa => fa.ProductName.Trim().ToUpper().Contains(priceBookCombinationCommissionView.SearchedTariffName.Trim().ToUpper()));
                priceBookCombinationCommissionView.PriceBookCombinationCommissionViewList = list;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns false without setting any message when the file name is empty. It sets "Template
        /// not found" when no template bytes come back. It writes out the currently displayed,
        /// filtered rows, not the full base list.
        /// </summary>
        private bool Export()
        {
            try
            {
                string fileName = priceBookCombinationCommissionView.ExportFileName;
                ImportExportExcel pe = new ImportExportExcel();
                if (!fileName.Equals(string.Empty))
                {
                    byte[] b = priceBookModel.ImportExportTemplateSelect((int)ImportExportTemplatePageType.PriceBookCommission);
                    if (b != null)
                    {
                        // The template bytes are handed over with the target file name first; the
                        // rows are then exported under that same file name.
                        pe.GetExcelFromByteArray(fileName, b);
                        pe.ExportCommissionMatrixTemplate(fileName, 
                                                          priceBookCombinationCommissionView.PriceBookCombinationCommissionViewList,
                                                          priceBookCombinationCommissionView.ProductCategoryLookUpList,
                                                          priceBookCombinationCommissionView.PriceBookID,
                                                          priceBookCombinationCommissionView.PriceBookName,
                                                          priceBookCombinationCommissionView.PriceBookCategoryName,
                                                          priceBookCombinationCommissionView.EffectiveFrom,
                                                          priceBookCombinationCommissionView.NetworkName);
                        return true;
                    }
                    else priceBookCombinationCommissionView.ErrorMessage = mCommon.TranslateText("Template not found",string.Empty);
                }
                // Reached for an empty file name or a missing template. In both cases
                // OnExportCommission then sets the generic failure message.
                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion function

        #region event

        /// <summary>
        /// BindLookups must run before LoadPriceBookCommission, because building the filter lists
        /// reads the lookups that BindLookups puts on the view.
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
                LoadPriceBookCommission();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Uses the criteria already on the view; the base list must have been loaded by OnFormLoad
        /// first.
        /// </summary>
        public void OnSearch()
        {
            try
            { 
                Search();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion event

        /// <summary>
        /// Reports success through ShowMessage and any false result through ErrorMessage. After a
        /// missing template, this means ErrorMessage is assigned a second time.
        /// </summary>
        public void OnExportCommission()
        {
            try
            {
                if (Export())
                {
                    this.priceBookCombinationCommissionView.ShowMessage = mCommon.TranslateText("Successfully Exported", string.Empty);
                }
                else
                {
                    this.priceBookCombinationCommissionView.ErrorMessage = mCommon.TranslateText("Failed to Export", string.Empty);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
