/*
 * Acts as the presenter between a price book commission view and a PriceBookModel, keeping nearly
 * all working state on the view's properties. OnFormLoad fills the connection type, department and
 * category lookups, then fetches the price book's commissions and builds dropdowns from only the
 * IDs those commissions use. OnSearch narrows the stored full commission list by connection type,
 * active flag, category, department and product name. OnExportCommission writes the displayed rows
 * into a spreadsheet template fetched from the model. OnSearch, OnExportCommission and
 * LoadPriceBookProductCategoryFiltersByDepartment read lists that OnFormLoad stores on the view,
 * so OnFormLoad must run first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.PriceBook;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using ConnectionTypeEnum = Calritro.View.PriceBook.ConnectionType;

namespace Calritro.View.Presenter.PriceBook
{
    /// <summary>
    /// Each public On method and LoadPriceBookProductCategoryFiltersByDepartment wraps one private
    /// step, and any exception is passed straight back to the caller.
    /// </summary>
    public class PriceBookCommissionPresenter
    {
        /// <summary>
        /// Target of every read and write; the presenter keeps its results here rather than in its
        /// own fields.
        /// </summary>
        IPriceBookCommissionView priceBookCommissionView = null;
        /// <summary>
        /// Source of lookups, commission rows, commission structures and the export template.
        /// </summary>
        PriceBookModel priceBookModel = null;

        /// <summary>
        /// Each presenter builds its own model instance, so only the view is supplied from outside.
        /// </summary>
        public PriceBookCommissionPresenter(IPriceBookCommissionView pPriceBookCommissionView)
        {
            priceBookModel = new PriceBookModel();
            priceBookCommissionView = pPriceBookCommissionView;
        }

        private void BindLookups()
        {
            try
            {
                // One call returns every lookup type together, and the three blocks below split it
                // by DataType.
                List<ReferenceData> rdList = priceBookModel.SetupViewLookUpList();
                List<ReferenceData> refData = null;

                refData = rdList.Where(p => p.DataType == (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ConnectionType).ToList();
                if (refData == null) refData = new List<ReferenceData>();
                // An entry with ID 0 is added to each group so the dropdowns can offer a neutral
                // choice; the ID 0 filters further down depend on it.
                refData.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ConnectionType });
                // Prepay is added here by hand. Its insert position does not matter, because the
                // lookup list is sorted by ID on the next lines.
                refData.Insert(0, new ReferenceData { ID = (int)ConnectionTypeEnum.Prepay, Name = mCommon.TranslateText("Prepay", ""), DataType = (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ConnectionType });
                // Until LoadPriceBookCommission replaces it, the visible dropdown holds only the
                // ID 0 entries.
                priceBookCommissionView.ConnectionTypeViewList = refData.FindAll(s => s.ID == 0);
                // The full sorted list stays on the view as the source that ConnectionTypeList
                // picks entries from.
                priceBookCommissionView.ConnectionTypeLookUpList = refData.OrderBy(s => s.ID).ToList();

                refData = rdList.Where(p => p.DataType == (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ProductDepartment).ToList();
                if (refData == null) refData = new List<ReferenceData>();
                refData.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ProductDepartment });
                priceBookCommissionView.ProductDepartmentViewList = refData.FindAll(s => s.ID == 0);
                // ProductDepartmentList and ProductCategoryList later match commission IDs against
                // these full lookup lists.
                priceBookCommissionView.ProductDepartmentLookUpList = refData.OrderBy(s => s.ID).ToList();

                refData = rdList.Where(p => p.DataType == (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ProductCategory).ToList();
                if (refData == null) refData = new List<ReferenceData>();
                refData.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = (int)Calritro.View.Common.wsUtilityAPI.ReferenceData.RefDataType.ProductDepartment });
                priceBookCommissionView.ProductCategoryViewList = refData.FindAll(s => s.ID == 0);
                priceBookCommissionView.ProductCategoryLookUpList = refData.OrderBy(s => s.ID).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void LoadPriceBookCommission()
        {
            try
            {
                // The search asks for the price book's commission rows with IsCombinationValue set
                // to false.
                PriceBookCommissionSearchParam param = new PriceBookCommissionSearchParam
                {
                    PriceBookID = priceBookCommissionView.PriceBookID,
                    IsCombinationValue = false
                };

                List<PriceBookCommission> priceBookCommissions = priceBookModel.PriceBookCommissionList(param);
                // The unfiltered result is kept as the baseline. Search and the dropdown builders
                // always start from this list, so a new search never compounds an earlier one.
                priceBookCommissionView.PriceBookCommissionSearchList = priceBookCommissions;

                // The active-only flag is applied here as well as in Search, so the first display
                // already matches the checkbox state.
                if (priceBookCommissionView.SearchedIsOnlyActive)
                {
                    priceBookCommissionView.PriceBookCommissionViewList = priceBookCommissions.FindAll(fa => fa.IsProductActive);
                }
                else
                {
                    priceBookCommissionView.PriceBookCommissionViewList = priceBookCommissions;
                }

                // These calls overwrite the ID 0 only dropdowns that BindLookups set, and they
                // need the lookup lists BindLookups stored first.
                priceBookCommissionView.ProductDepartmentViewList = ProductDepartmentList();
                priceBookCommissionView.ProductCategoryViewList = ProductCategoryList();
                priceBookCommissionView.ConnectionTypeViewList = ConnectionTypeList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds the department dropdown from the departments that actually occur in the loaded
        /// commissions. For example, department IDs 3, 5, 3, 9 with no 9 in the lookup give
        /// "&lt;&lt;Not Set&gt;&gt;", 3, 5 in order of first appearance.
        /// </summary>
        private List<ReferenceData> ProductDepartmentList()
        {
            try
            {
                List<ReferenceData> dropdownList = new List<ReferenceData>();
                dropdownList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 0 });

                if (priceBookCommissionView.PriceBookCommissionSearchList != null)
                {
                    // Distinct keeps first-occurrence order, so the dropdown follows the
                    // commission order rather than the lookup order.
                    List<int> departments = priceBookCommissionView.PriceBookCommissionSearchList.Select(s => s.ProductDepartmentID).Distinct().ToList();

                    departments.ForEach(f =>
                    {
                        ReferenceData match = null;

                        match = priceBookCommissionView.ProductDepartmentLookUpList.Find(s => s.ID == f);

                        // IDs without a lookup entry are dropped silently instead of producing a
                        // nameless item.
                        if (match != null) dropdownList.Add(match);
                    });
                }

                return dropdownList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Works the same way as ProductDepartmentList, using category IDs and the category lookup.
        /// </summary>
        private List<ReferenceData> ProductCategoryList()
        {
            try
            {
                List<ReferenceData> dropdownList = new List<ReferenceData>();
                dropdownList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 0 });

                if (priceBookCommissionView.PriceBookCommissionSearchList != null)
                {
                    List<int> departments = priceBookCommissionView.PriceBookCommissionSearchList.Select(s => s.ProductCategoryID).Distinct().ToList();

                    departments.ForEach(f =>
                    {
                        ReferenceData match = null;

                        match = priceBookCommissionView.ProductCategoryLookUpList.Find(s => s.ID == f);

                        if (match != null) dropdownList.Add(match);
                    });
                }

                return dropdownList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Builds the connection type dropdown from the view's per-type flags. It holds the ID 0
        /// entry, then New, Upgrade, Migration and Prepay in that fixed order for each flag that is
        /// set. It returns an empty list when the lookup list is null or empty.
        /// </summary>
        private List<ReferenceData> ConnectionTypeList()
        {
            try
            {
                List<ReferenceData> rdList = null;

                rdList = new List<ReferenceData>();
                if (priceBookCommissionView.ConnectionTypeLookUpList != null && priceBookCommissionView.ConnectionTypeLookUpList.Count > 0)
                {
                    // Find returns the first entry with ID 0, which after the ID sort in
                    // BindLookups is the first such entry in the lookup list.
                    rdList.Add(priceBookCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == 0));

                    if (priceBookCommissionView.IsNewConnectionTypeSelected) rdList.Add(priceBookCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionTypeEnum.New));
                    if (priceBookCommissionView.IsUpgradeConnectionTypeSelected) rdList.Add(priceBookCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionTypeEnum.Upgrade));
                    if (priceBookCommissionView.IsMigrationConnectionTypeSelected) rdList.Add(priceBookCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionTypeEnum.Migration));
                    if (priceBookCommissionView.IsPrepayConnectionTypeSelected) rdList.Add(priceBookCommissionView.ConnectionTypeLookUpList.Find(f => f.ID == (int)ConnectionTypeEnum.Prepay));
                }

                return rdList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }




        /// <summary>
        /// Each filter replaces the working list, so all chosen criteria combine as an AND. A
        /// searched ID of 0 or below turns that criterion off.
        /// </summary>
        private void Search()
        {
            try
            {
                // Starts from the baseline stored by LoadPriceBookCommission, so OnFormLoad must
                // have run first.
                List<PriceBookCommission> priceBookCommissions = priceBookCommissionView.PriceBookCommissionSearchList;

                #region ByConnectionType
                if (priceBookCommissionView.SearchedConnectionTypeID > 0)
                {
                    int connectionTypeID = priceBookCommissionView.SearchedConnectionTypeID;
                    // Exactly one of the four flags becomes true, depending on which enum value
                    // the searched ID equals, and the structures are asked for at the view's
                    // effective date and network.
                    NetworkProductCategoryCommissionElementSearchParam param = new NetworkProductCategoryCommissionElementSearchParam
                    {
                        EffectiveDate = priceBookCommissionView.EffectiveFrom,
                        NetworkID = priceBookCommissionView.NetworkID,
                        IsNew = connectionTypeID == (int)ConnectionTypeEnum.New,
                        IsUpgrade = connectionTypeID == (int)ConnectionTypeEnum.Upgrade,
                        IsMigration = connectionTypeID == (int)ConnectionTypeEnum.Migration,
                        IsPrepay = connectionTypeID == (int)ConnectionTypeEnum.Prepay
                    };
                    List<PriceBookCommissionStructure> categories = priceBookModel.NetworkProductCategoryCommissionElementList(param);

                    // When no commission structures come back, this filter is skipped and every
                    // commission stays in the list.
                    if (categories != null && categories.Count > 0)
                    {
                        var cat = categories.Select(s => s.ProductCategoryID).Distinct().ToList();
                        List<PriceBookCommission> tmp = new List<PriceBookCommission>();

                        priceBookCommissions.ForEach(fe =>
                        {
                            // Find returns 0 when a category is missing from cat, so the check
                            // below keeps only commissions whose category appears in the
                            // structures; a category ID of 0 is therefore never kept here.
                            var test = cat.Find(f => f == fe.ProductCategoryID);

                            if (test != 0) tmp.Add(fe);
                        });

                        priceBookCommissions = tmp;
                    }
                }
                #endregion

                #region OnlyActive
                // Applied after the connection type filter, so both conditions must hold.
                if (priceBookCommissionView.SearchedIsOnlyActive) priceBookCommissions = priceBookCommissions.FindAll(fa => fa.IsProductActive);
                #endregion

                #region ByProductCategory
                if (priceBookCommissionView.SearchedProductCategoryID > 0)
                    priceBookCommissions = priceBookCommissions.FindAll(fa => fa.ProductCategoryID == priceBookCommissionView.SearchedProductCategoryID);
                #endregion

                #region ByProductDepartment
                if (priceBookCommissionView.SearchedProductDepartmentID > 0)
                    priceBookCommissions = priceBookCommissions.FindAll(fa => fa.ProductDepartmentID == priceBookCommissionView.SearchedProductDepartmentID);
                #endregion

                #region ByProductName
                // The match is a case-insensitive substring test. Both sides are trimmed and
                // upper-cased, so "phone" matches "Smart PHONE X".
                if (!priceBookCommissionView.SearchedProductName.Trim().Equals(string.Empty))
                {
                    priceBookCommissions = priceBookCommissions.FindAll
                    (
                        fa => fa.ProductName.Trim().ToUpper().Contains
                        (
                            priceBookCommissionView.SearchedProductName.Trim().ToUpper()
                        )
                    );
                }
                #endregion

                // Only the view list changes; PriceBookCommissionSearchList stays whole for the
                // next search.
                priceBookCommissionView.PriceBookCommissionViewList = priceBookCommissions;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns true only after the template is fetched and filled. It returns false for an
        /// empty file name or a missing template, and only a missing template also sets an error
        /// message here.
        /// </summary>
        private bool Export()
        {
            try
            {
                string exportedFile = priceBookCommissionView.ExportFileName;
                ImportExportExcel iee = new ImportExportExcel();

                if (!exportedFile.Equals(string.Empty))
                {
                    // The template is taken from the model by its enum ID rather than from a local
                    // file.
                    byte[] byteArray = priceBookModel.ImportExportTemplateSelect((int)ImportExportTemplateEnum.ProductCommissionExcelTemplate);

                    if (byteArray != null)
                    {
                        // The template bytes go to the target path before the rows are exported to
                        // that same path.
                        iee.GetExcelFromByteArray(exportedFile, byteArray);

                        // Exports the currently displayed rows, so the export reflects the last
                        // search. The full lookup lists go with it.
                        iee.ExportProductCommissionTemplate
                        (
                            exportedFile,
                            priceBookCommissionView.PriceBookCommissionViewList,
                            priceBookCommissionView.ProductDepartmentLookUpList,
                            priceBookCommissionView.ProductCategoryLookUpList,
                            priceBookCommissionView.PriceBookID,
                            priceBookCommissionView.PriceBookName,
                            priceBookCommissionView.PriceBookCategoryName,
                            priceBookCommissionView.EffectiveFrom,
                            priceBookCommissionView.NetworkName
                        );
                        return true;
                    }
                    else
                    {
                        priceBookCommissionView.ErrorMessage = mCommon.TranslateText("Template not found", "");
                        return false;
                    }
                }
                // An empty file name reaches this line without any message being set here.
                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }






        #region DoActions
        public void OnFormLoad()
        {
            try
            {
                // The lookups must be bound first, because LoadPriceBookCommission builds its
                // dropdowns from them.
                BindLookups();
                LoadPriceBookCommission();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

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

        public void OnExportCommission()
        {
            try
            {
                // A false result makes this method set ErrorMessage to its own failure text,
                // including after Export has already set "Template not found".
                if (Export())
                {
                    priceBookCommissionView.ShowMessage = mCommon.TranslateText("Successfully Exported", "");
                }
                else
                {
                    priceBookCommissionView.ErrorMessage = mCommon.TranslateText("Failed to Export", "");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Rebuilds only the category dropdown, so its choices follow the department currently
        /// selected on the view.
        /// </summary>
        public void LoadPriceBookProductCategoryFiltersByDepartment()
        {
            try
            {
                priceBookCommissionView.ProductCategoryViewList = ProductCategoryListByDepartment();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// A searched department ID of 0 keeps categories from every commission, and any other ID
        /// keeps only that department's categories. Unlike ProductCategoryList, it returns a fully
        /// empty list, without the "&lt;&lt;Not Set&gt;&gt;" item, when no commissions have been
        /// loaded.
        /// </summary>
        private List<ReferenceData> ProductCategoryListByDepartment()
        {
            try
            {
                List<ReferenceData> dropdownList = new List<ReferenceData>();

                if (priceBookCommissionView.PriceBookCommissionSearchList != null)
                {
                    dropdownList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 0 });

                    var SearchedProductDepartmentID = priceBookCommissionView.SearchedProductDepartmentID;

                    // Filtering happens before the projection, so each category's first-appearance
                    // order is taken from the matching commissions only.
                    List<int> deptmt_cat = priceBookCommissionView.PriceBookCommissionSearchList.FindAll(fa => SearchedProductDepartmentID == 0 || fa.ProductDepartmentID == SearchedProductDepartmentID).Select(s => s.ProductCategoryID).Distinct().ToList();

                    deptmt_cat.ForEach(f =>
                    {
                        ReferenceData match = null;

                        match = priceBookCommissionView.ProductCategoryLookUpList.Find(s => s.ID == f);

                        if (match != null) dropdownList.Add(match);
                    });
                }

                return dropdownList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion DoActions
    }
}
