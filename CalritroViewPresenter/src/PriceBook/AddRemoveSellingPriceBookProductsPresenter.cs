/*
 * Drives a two-list editor that moves products into and out of one selling price book and then
 * saves the changes. OnFormLoad fills the department, category, supplier and date-added lookups,
 * loads the products already in the book and those outside it through SellingPriceBookModel, and
 * applies the current filters. The view's two search lists hold the full working sets, while its
 * two view lists hold the filtered subsets shown. Each add or remove moves items between the
 * search lists, marks each moved item's ObjectState, and then rebuilds the filter dropdowns and
 * reapplies both searches. OnSave sends only items marked New in the book list or Delete in the
 * outside list, then clears every mark.
 */
namespace Calritro.View.Presenter.PriceBook
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Calritro.View;
    using Calritro.View.Common;
    using Calritro.View.Model;
    using Calritro.View.Model.PriceBook;
    using Calritro.View.Common.wsPriceBookAPI;
    using Calritro.View.Common.wsUtilityAPI;
using DataType = Calritro.Enumerators.ReferenceTypes;
using ObjectState = Calritro.View.Common.wsPriceBookAPI.ObjectState;

    /// <summary>
    /// PriceBook View Presenter containing all event methods
    /// </summary>
    public class AddRemoveSellingPriceBookProductsPresenter
    {
        /// <summary>
        /// The view is both the source of every input (price book ID, filter values, selections)
        /// and the target of every result list; all working state lives on it rather than in this
        /// presenter.
        /// </summary>
        private Calritro.View.PriceBook.IAddRemoveSellingPriceBookProductsView addRemovePriceBookProductsView = null;
        /// <summary>
        /// Model used for the lookup query, both product queries and the save call; one instance
        /// serves the whole lifetime of the presenter.
        /// </summary>
        private Calritro.View.Model.PriceBook.SellingPriceBookModel priceBookModel = null;
        private const int SELLING_PRICE_BOOK_TYPE = 2;

        /// <summary>
        /// Price Book Presenter Constructor
        /// </summary>
        /// <param name="pAddRemovePriceBookProductsView">Add Remove Price Book Products View</param>
        #region Constructor

        public AddRemoveSellingPriceBookProductsPresenter(Calritro.View.PriceBook.IAddRemoveSellingPriceBookProductsView pAddRemovePriceBookProductsView)
        {
            // Every method dereferences the view without a null check, so the view passed in must
            // not be null.
            this.priceBookModel = new Calritro.View.Model.PriceBook.SellingPriceBookModel();
            this.addRemovePriceBookProductsView = pAddRemovePriceBookProductsView;
        }

        #endregion

        /// <summary>
        /// Bind all combo-boxes with lookup data
        /// </summary>
        #region BindLookups

        /// <summary>
        /// Bind all combo-boxes with lookup data
        /// </summary>
        private void BindLookups()
        {
            // One lookup query supplies all three reference types; the result is split by DataType
            // so departments, categories and suppliers each get their own list.
            try
            {
                List<ReferenceData> referenceDataList = this.priceBookModel.SetupViewLookUpList();

                List<ReferenceData> ProductDepartmentLookUp = null;

                ProductDepartmentLookUp = (from p in referenceDataList where p.DataType == (int)DataType.ProductDepartment select p).ToList();

                if (ProductDepartmentLookUp == null)
                    ProductDepartmentLookUp = new List<ReferenceData>();

                // A placeholder with ID 0 is put first; ID 0 is the value the search methods treat
                // as no filter, so choosing this entry turns the department filter off.
                ProductDepartmentLookUp.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = (int)DataType.ProductDepartment });

                // Until LoadPriceBookProductSearchFilters runs, the in-book and not-in-book
                // department dropdowns hold only the placeholder; FindAll returns a new list on
                // each call, so the two dropdowns do not share one list.
                this.addRemovePriceBookProductsView.ProductInDepartmentViewList = ProductDepartmentLookUp.FindAll(s => s.ID == 0);
                this.addRemovePriceBookProductsView.ProductNotInDepartmentViewList = ProductDepartmentLookUp.FindAll(s => s.ID == 0);
                // The full list, ordered by ID so the placeholder stays first, is the table
                // ProductDepartmentList later resolves IDs against, so it has to be set before the
                // filter lists are built.
                this.addRemovePriceBookProductsView.ProductDepartmentLookUpList = ProductDepartmentLookUp.OrderBy(s => s.ID).ToList();

                List<ReferenceData> ProductCategoryLookUp = null;

                // Categories follow the same steps as departments: keep only their reference type,
                // prepend the ID 0 placeholder, seed both filter dropdowns with it and keep the
                // full list for later lookups.
                ProductCategoryLookUp = (from p in referenceDataList where p.DataType == (int)DataType.ProductCategory select p).ToList();

                if (ProductCategoryLookUp == null)
                    ProductCategoryLookUp = new List<ReferenceData>();

                ProductCategoryLookUp.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = (int)DataType.ProductCategory });

                this.addRemovePriceBookProductsView.ProductInCategoryViewList = ProductCategoryLookUp.FindAll(s => s.ID == 0);
                this.addRemovePriceBookProductsView.ProductNotInCategoryViewList = ProductCategoryLookUp.FindAll(s => s.ID == 0);
                this.addRemovePriceBookProductsView.ProductCategoryLookUpList = ProductCategoryLookUp.OrderBy(s => s.ID).ToList();

                List<ReferenceData> ProductSupplierLookUp = null;

                // Suppliers come from the Supplier reference type and are later matched against
                // each product's ProductDefaultSupplierID.
                ProductSupplierLookUp = (from p in referenceDataList where p.DataType == (int)DataType.Supplier select p).ToList();

                if (ProductSupplierLookUp == null)
                    ProductSupplierLookUp = new List<ReferenceData>();

                ProductSupplierLookUp.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = (int)DataType.Supplier });

                this.addRemovePriceBookProductsView.ProductInSupplierViewList = ProductSupplierLookUp.FindAll(s => s.ID == 0);
                this.addRemovePriceBookProductsView.ProductNotInSupplierViewList = ProductSupplierLookUp.FindAll(s => s.ID == 0);
                this.addRemovePriceBookProductsView.ProductSupplierLookUpList = ProductSupplierLookUp.OrderBy(s => s.ID).ToList();

                // The date-added choices are fixed; IDs 1 to 8 are the codes GetAddedFrom turns
                // into a start date, and ID 0 means no date filter.
                List<ReferenceData> ProductsInAddedFrom = new List<ReferenceData>()
                                                                       {
                                                                       new ReferenceData{ID = 0, Name = mCommon.TranslateText("<<Not Set>>", "")},
                                                                       new ReferenceData{ID = 1, Name = mCommon.TranslateText("Today", "")},
                                                                       new ReferenceData{ID = 2, Name = mCommon.TranslateText("Yesterday", "")},
                                                                       new ReferenceData{ID = 3, Name = mCommon.TranslateText("This Week", "")},
                                                                       new ReferenceData{ID = 4, Name = mCommon.TranslateText("Last Week", "")},
                                                                       new ReferenceData{ID = 5, Name = mCommon.TranslateText("This Month", "")},
                                                                       new ReferenceData{ID = 6, Name = mCommon.TranslateText("Last Month", "")},
                                                                       new ReferenceData{ID = 7, Name = mCommon.TranslateText("This Year", "")},
                                                                       new ReferenceData{ID = 8, Name = mCommon.TranslateText("Last Year", "")},
                                                                       };

                this.addRemovePriceBookProductsView.ProductsInAddedFrom = ProductsInAddedFrom;
                // A second list is built for the not-in-book side so the two dropdowns do not
                // share one list instance; the ReferenceData items themselves are shared.
                this.addRemovePriceBookProductsView.ProductsNotInAddedFrom = new List<ReferenceData>(ProductsInAddedFrom);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Load Price Book Products
        /// </summary>
        #region Load Price Book Products

        /// <summary>
        /// Load Price Book Products
        /// </summary>
        private void LoadPriceBookProducts()
        {
            try
            {
                // The same query runs twice for the same price book, with IsExisting true for
                // products already in the book and false for the rest.
                PriceBookSelectParam productsInSelectParam = new PriceBookSelectParam()
                {
                    PriceBookID = this.addRemovePriceBookProductsView.PriceBookID,
                    IsExisting = true
                };

                PriceBookSelectParam productsNotInSelectParam = new PriceBookSelectParam()
                {
                    PriceBookID = this.addRemovePriceBookProductsView.PriceBookID,
                    IsExisting = false
                };

                List<SellingPriceBookStructure> ProductsInPriceBookList = this.priceBookModel.PriceBookProductList(productsInSelectParam);
                List<SellingPriceBookStructure> ProductsNotInPriceBookList = this.priceBookModel.PriceBookProductList(productsNotInSelectParam);

                // Each result goes to both the search list, which stays the full working set that
                // adds, removes and saves operate on, and the view list, which the two OnSearch
                // calls below replace with the filtered subset.
                this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = ProductsNotInPriceBookList;
                this.addRemovePriceBookProductsView.ProductsNotInPriceBookViewList = ProductsNotInPriceBookList;
                this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList = ProductsInPriceBookList;
                this.addRemovePriceBookProductsView.ProductsInPriceBookViewList = ProductsInPriceBookList;

                // Filtering right after loading makes any filter values already set on the view
                // take effect on the first display.
                this.OnSearch((int)FilterFunctions.ProductsNotIn);
                this.OnSearch((int)FilterFunctions.ProductsIn);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Search Within Price Book Products Not In
        /// </summary>
        #region SearchWithinProductsNotIn

        /// <summary>
        /// Search Within Price Book Products Not In
        /// </summary>
        private void SearchWithinProductsNotIn()
        {
            List<SellingPriceBookStructure> ProductsNotInList;

            try
            {
                // Filtering always starts from the full not-in-book search list, so clearing a
                // filter brings back rows an earlier search had hidden.
                ProductsNotInList = this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                // Each filter narrows the result of the one before, and for the ID and date
                // filters a value of 0 means the filter is off. The name test trims both sides,
                // compares in upper case and keeps a product whose name contains the text, so '
                // mil ' matches 'Milk'; unnamed products drop out only while a name filter is set.
                if (!string.IsNullOrEmpty(this.addRemovePriceBookProductsView.ProductsNotInNameFiler) && ProductsNotInList != null)
                {
                    ProductsNotInList = ProductsNotInList.FindAll(fa => fa.ProductName != null && fa.ProductName.Trim().ToUpper().Contains(this.addRemovePriceBookProductsView.ProductsNotInNameFiler.Trim().ToUpper()));
                }

                if (this.addRemovePriceBookProductsView.ProductsNotInCategoryIDFiler != 0 && ProductsNotInList != null)
                {
                    ProductsNotInList = ProductsNotInList.FindAll(fa => fa.ProductCategoryID == this.addRemovePriceBookProductsView.ProductsNotInCategoryIDFiler);
                }

                if (this.addRemovePriceBookProductsView.ProductsNotInDepartmentIDFiler != 0 && ProductsNotInList != null)
                {
                    ProductsNotInList = ProductsNotInList.FindAll(fa => fa.ProductDepartmentID == this.addRemovePriceBookProductsView.ProductsNotInDepartmentIDFiler);
                }

                if (this.addRemovePriceBookProductsView.ProductsNotInSupplierIDFiler != 0 && ProductsNotInList != null)
                {
                    // The supplier filter compares against each product's default supplier.
                    ProductsNotInList = ProductsNotInList.FindAll(fa => fa.ProductDefaultSupplierID == this.addRemovePriceBookProductsView.ProductsNotInSupplierIDFiler);
                }

                // When the active-only flag is set, products whose IsProductActive is false are
                // removed.
                if (this.addRemovePriceBookProductsView.IsProductsNotInIsOnlyActiveFiler && ProductsNotInList != null)
                    ProductsNotInList = ProductsNotInList.FindAll(fa => fa.IsProductActive);

                if (this.addRemovePriceBookProductsView.ProductsNotInAddedIDFiler != 0 && ProductsNotInList != null)
                {
                    // The date-added code becomes a start date, and only products whose creation
                    // date, with its time dropped, falls on or after it are kept; there is no
                    // upper bound, so a product created today passes every date choice.
                    DateTime addedFrom = this.GetAddedFrom(this.addRemovePriceBookProductsView.ProductsNotInAddedIDFiler);

                    ProductsNotInList = ProductsNotInList.FindAll(fa => fa.ProductCreatedDate.Date >= addedFrom);
                }

                if (ProductsNotInList != null)
                {
                    // The not-in-book rows shown are sorted by product name and are always a new
                    // list, never the search list itself.
                    this.addRemovePriceBookProductsView.ProductsNotInPriceBookViewList = ProductsNotInList.OrderBy(ob => ob.ProductName).ToList();
                }
                else
                {
                    // A null search list leaves the view list null rather than empty.
                    this.addRemovePriceBookProductsView.ProductsNotInPriceBookViewList = null;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Search Within Price Book Products In
        /// </summary>
        #region SearchWithinProductsIn

        /// <summary>
        /// Search Within Price Book Products In
        /// </summary>
        private void SearchWithinProductsIn()
        {
            List<SellingPriceBookStructure> ProductsInList;

            try
            {
                ProductsInList = this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList;

                // The same filters as the not-in-book side, but they are skipped entirely when the
                // list is null or empty, and the result is not re-sorted, so in-book rows keep
                // their current order.
                if (ProductsInList != null && ProductsInList.Count > 0)
                {
                    if (!string.IsNullOrEmpty(this.addRemovePriceBookProductsView.ProductsInNameFiler))
                    {
                        ProductsInList = ProductsInList.FindAll(fa => fa.ProductName != null && fa.ProductName.Trim().ToUpper().Contains(this.addRemovePriceBookProductsView.ProductsInNameFiler.Trim().ToUpper()));
                    }

                    if (this.addRemovePriceBookProductsView.ProductsInCategoryIDFiler != 0)
                    {
                        ProductsInList = ProductsInList.FindAll(fa => fa.ProductCategoryID == this.addRemovePriceBookProductsView.ProductsInCategoryIDFiler);
                    }

                    if (this.addRemovePriceBookProductsView.ProductsInDepartmentIDFiler != 0)
                    {
                        ProductsInList = ProductsInList.FindAll(fa => fa.ProductDepartmentID == this.addRemovePriceBookProductsView.ProductsInDepartmentIDFiler);
                    }

                    if (this.addRemovePriceBookProductsView.ProductsInSupplierIDFiler != 0)
                    {
                        ProductsInList = ProductsInList.FindAll(fa => fa.ProductDefaultSupplierID == this.addRemovePriceBookProductsView.ProductsInSupplierIDFiler);
                    }

                    if (this.addRemovePriceBookProductsView.IsProductsInIsOnlyActiveFiler)
                        ProductsInList = ProductsInList.FindAll(fa => fa.IsProductActive);

                    if (this.addRemovePriceBookProductsView.ProductsInAddedIDFiler != 0)
                    {
                        DateTime addedFrom = this.GetAddedFrom(this.addRemovePriceBookProductsView.ProductsInAddedIDFiler);

                        ProductsInList = ProductsInList.FindAll(fa => fa.ProductCreatedDate.Date >= addedFrom);
                    }
                }

                if (ProductsInList != null)
                {
                    // With no filter applied, this assigns the very list object the search list
                    // property returned.
                    this.addRemovePriceBookProductsView.ProductsInPriceBookViewList = ProductsInList;
                }
                else
                {
                    this.addRemovePriceBookProductsView.ProductsInPriceBookViewList = null;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Added From
        /// </summary>
        /// <param name="addedID">Added ID</param>
        /// <returns>DateTime</returns>
        private DateTime GetAddedFrom(int addedID)
        {
            // Every code starts from today's date at midnight; code 1 (Today) and any code without
            // a branch, including 0, return it unchanged. At most one branch below applies, since
            // each tests a different code.
            DateTime retValue = DateTime.Now.Date;

            if (addedID == 2) // Yesterday
                retValue = retValue.AddDays(-1);

            int dayDiff;

            if (addedID == 3) // This Week
            {
                // DayOfWeek counts Sunday as 0 up to Saturday as 6, so subtracting it lands on the
                // Sunday that starts the current week; on a Wednesday (3) the start is three days
                // back.
                dayDiff = (int)retValue.DayOfWeek;
                if (dayDiff < 0)
                {
                    dayDiff += 7;
                }
                retValue = retValue.AddDays(dayDiff * -1);
            }

            if (addedID == 4) // Last Week
            {
                dayDiff = (int)retValue.DayOfWeek;
                if (dayDiff < 0)
                {
                    dayDiff += 14;
                }
                else
                {
                    // Adding 7 reaches the Sunday one week earlier: on a Wednesday the start is 3
                    // + 7 = 10 days back.
                    dayDiff += 7;
                }

                retValue = retValue.AddDays(dayDiff * -1);
            }

            if (addedID == 5) // This Month
                retValue = new DateTime(retValue.Year, retValue.Month, 1);

            // The first of the current month is taken before stepping back, so AddMonths never has
            // to clamp the day; in January this gives 1 December of the previous year.
            if (addedID == 6) // Last Month
                retValue = new DateTime(retValue.Year, retValue.Month, 1).AddMonths(-1);

            if (addedID == 7) // This Year
                retValue = new DateTime(retValue.Year, 1, 1);

            // Last Year starts on 1 January of the previous year.
            if (addedID == 8) // Last Year
                retValue = new DateTime(retValue.Year, 1, 1).AddYears(-1);

            return retValue;
        }
        #endregion

        /// <summary>
        /// Load Price Book Product Search Filters
        /// </summary>
        #region LoadPriceBookProductSearchFilters

        /// <summary>
        /// Load Price Book Product Search Filters
        /// </summary>
        private void LoadPriceBookProductSearchFilters()
        {
            try
            {
                // Each side's dropdowns are rebuilt from the departments, categories and suppliers
                // present in that side's full search list, not its filtered view, so a choice
                // disappears once no product on that side uses it.
                this.addRemovePriceBookProductsView.ProductInDepartmentViewList = this.ProductDepartmentList(this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList);
                this.addRemovePriceBookProductsView.ProductNotInDepartmentViewList = this.ProductDepartmentList(this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList);

                this.addRemovePriceBookProductsView.ProductInCategoryViewList = this.ProductCategoryList(this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList);
                this.addRemovePriceBookProductsView.ProductNotInCategoryViewList = this.ProductCategoryList(this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList);

                this.addRemovePriceBookProductsView.ProductInSupplierViewList = this.ProductSupplierList(this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList);
                this.addRemovePriceBookProductsView.ProductNotInSupplierViewList = this.ProductSupplierList(this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Product Department List
        /// </summary>
        /// <param name="SearchList">Search List</param>
        /// <returns>List<ReferenceData></returns>
        #region ProductDepartmentList

        /// <summary>
        /// Product Department List
        /// </summary>
        /// <param name="SearchList">Search List</param>
        /// <returns>List<ReferenceData></returns>
        private List<ReferenceData> ProductDepartmentList(List<SellingPriceBookStructure> SearchList)
        {
            List<ReferenceData> retValue;
            try
            {
                List<ReferenceData> productDepartmentLookUpList = new List<ReferenceData>();

                // The result always holds the ID 0 placeholder, even for a null or empty search
                // list, so the dropdown never comes up empty.
                productDepartmentLookUpList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 0 });

                if (SearchList != null)
                {
                    List<int> ProductDepartmentIDList = null;

                    // Distinct collapses repeated IDs, so each department is listed once however
                    // many products share it; for products with department IDs 3, 3, 0 and 7 the
                    // IDs 3, 0 and 7 are visited.
                    ProductDepartmentIDList = (from s in SearchList select s.ProductDepartmentID).Distinct().ToList();

                    ProductDepartmentIDList.ForEach(f =>
                                                        {
                                                            // IDs of 0 or less are skipped because 0 already has
                                                            // the placeholder; in the example above only 3 and 7
                                                            // are looked up.
                                                            if (f > 0)
                                                            {
                                                                // Names come from the full department lookup set by
                                                                // BindLookups, which must already be on the view; an
                                                                // ID missing from it is left out of the dropdown.
                                                                ReferenceData data = this.addRemovePriceBookProductsView.ProductDepartmentLookUpList.Find(s => s.ID == f);

                                                                if (data != null)
                                                                    productDepartmentLookUpList.Add(data);
                                                            }
                                                        }
                        );
                }

                // Sorting by Name places the placeholder among the real entries, so its position
                // depends on the text mCommon.TranslateText returned for it.
                retValue = productDepartmentLookUpList.OrderBy(ob => ob.Name).ToList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return retValue;
        }

        #endregion

        /// <summary>
        /// Product Category List
        /// </summary>
        /// <param name="SearchList">Search List</param>
        /// <returns>List<ReferenceData></returns>
        #region ProductCategoryList

        /// <summary>
        /// Product Category List
        /// </summary>
        /// <param name="SearchList">Search List</param>
        /// <returns>List<ReferenceData></returns>
        private List<ReferenceData> ProductCategoryList(List<SellingPriceBookStructure> SearchList)
        {
            List<ReferenceData> retValue;
            try
            {
                List<ReferenceData> productCategoryLookUpList = new List<ReferenceData>();

                productCategoryLookUpList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 0 });

                if (SearchList != null)
                {
                    List<int> ProductCategoryIDList = null;

                    // Built the same way as ProductDepartmentList, keyed on ProductCategoryID and
                    // resolved against the full category lookup.
                    ProductCategoryIDList = (from s in SearchList select s.ProductCategoryID).Distinct().ToList();

                    ProductCategoryIDList.ForEach(f =>
                                                        {
                                                            if (f > 0)
                                                            {
                                                                ReferenceData data = this.addRemovePriceBookProductsView.ProductCategoryLookUpList.Find(s => s.ID == f);

                                                                if (data != null)
                                                                    productCategoryLookUpList.Add(data);
                                                            }
                                                        }
                        );
                }

                retValue = productCategoryLookUpList.OrderBy(ob => ob.Name).ToList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return retValue;
        }

        #endregion

        /// <summary>
        /// Product Supplier List
        /// </summary>
        /// <param name="SearchList">Search List</param>
        /// <returns>List<ReferenceData></returns>
        #region ProductSupplierList

        /// <summary>
        /// Product Supplier List
        /// </summary>
        /// <param name="SearchList">Search List</param>
        /// <returns>List<ReferenceData></returns>
        private List<ReferenceData> ProductSupplierList(List<SellingPriceBookStructure> SearchList)
        {
            List<ReferenceData> retValue;
            try
            {
                List<ReferenceData> productSupplierLookUpList = new List<ReferenceData>();

                productSupplierLookUpList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 0 });

                if (SearchList != null)
                {
                    List<int> ProductSupplierIDList = null;

                    // Keyed on each product's default supplier ID and resolved against the full
                    // supplier lookup; otherwise this mirrors ProductDepartmentList.
                    ProductSupplierIDList = (from s in SearchList select s.ProductDefaultSupplierID).Distinct().ToList();

                    ProductSupplierIDList.ForEach(f =>
                                                        {
                                                            if (f > 0)
                                                            {
                                                                ReferenceData data = this.addRemovePriceBookProductsView.ProductSupplierLookUpList.Find(s => s.ID == f);

                                                                if (data != null)
                                                                    productSupplierLookUpList.Add(data);
                                                            }
                                                        }
                        );
                }

                retValue = productSupplierLookUpList.OrderBy(ob => ob.Name).ToList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return retValue;
        }

        #endregion

        /// <summary>
        /// Add Selected Products
        /// </summary>
        #region AddSelectedProducts

        /// <summary>
        /// Add Selected Products
        /// </summary>
        private void AddSelectedProducts()
        {
            try
            {
                // The selection arrives as product IDs, not rows; each ID is resolved against the
                // full not-in-book search list.
                List<int> addList = this.addRemovePriceBookProductsView.AddedProductList;

                if (addList != null && addList.Count > 0)
                {
                    List<SellingPriceBookStructure> existingIn = this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList,
                        existingNotIn = this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                    // A missing in-book list is replaced by a new one so moved products have
                    // somewhere to go.
                    if (existingIn == null)
                        existingIn = new List<SellingPriceBookStructure>();

                    addList.ForEach(fe =>
                    {
                        // An ID not found on the not-in-book side is ignored, and a repeated ID is
                        // found only once because its first match is removed.
                        SellingPriceBookStructure fromList = existingNotIn.Find(f => f.ProductID == fe);

                        if (fromList != null)
                        {
                            existingNotIn.Remove(fromList);

                            // A product marked Delete was in the book when loaded and removed
                            // during this session; adding it back cancels the pending delete
                            // (None) instead of marking it New, so Save sends nothing for it.
                            if (fromList.ObjectState == ObjectState.Delete)
                            {
                                fromList.ObjectState = ObjectState.None;
                            }
                            else
                            {
                                fromList.ObjectState = ObjectState.New;
                            }

                            existingIn.Add(fromList);
                        }
                    });

                    // Writing the lists back matters when existingIn was newly created above.
                    this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList = existingIn;
                    this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = existingNotIn;

                    // These searches refresh both view lists; OnAddItems runs them again after
                    // rebuilding the filter dropdowns.
                    this.OnSearch((int)FilterFunctions.ProductsNotIn);
                    this.OnSearch((int)FilterFunctions.ProductsIn);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// AddAllProducts
        /// </summary>
        #region AddAllProducts

        /// <summary>
        /// AddAllProducts
        /// </summary>
        private void AddAllProducts()
        {
            try
            {
                // Add all moves only the products currently shown in the not-in-book view, the
                // ones passing the current filters, not every product outside the book.
                List<SellingPriceBookStructure> existingIn = this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList,
                    existingNotIn = this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList,
                    addList = this.addRemovePriceBookProductsView.ProductsNotInPriceBookViewList;

                if (existingNotIn != null && existingNotIn.Count > 0)
                {
                    if (existingIn == null)
                        existingIn = new List<SellingPriceBookStructure>();

                    // The view list is walked while rows leave the search list; after a search
                    // these are separate lists, because SearchWithinProductsNotIn always builds a
                    // new sorted list.
                    addList.ForEach(fe =>
                    {
                        SellingPriceBookStructure fromList = existingNotIn.Find(f => f.ProductID == fe.ProductID);

                        if (fromList != null)
                        {
                            existingNotIn.Remove(fromList);

                            // Same state rule as AddSelectedProducts: Delete becomes None,
                            // anything else becomes New.
                            if (fromList.ObjectState == ObjectState.Delete)
                            {
                                fromList.ObjectState = ObjectState.None;
                            }
                            else
                            {
                                fromList.ObjectState = ObjectState.New;
                            }

                            existingIn.Add(fromList);
                        }
                    });

                    this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList = existingIn;
                    this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = existingNotIn;

                    this.OnSearch((int)FilterFunctions.ProductsNotIn);
                    this.OnSearch((int)FilterFunctions.ProductsIn);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// RemoveAllProducts
        /// </summary>
        #region RemoveAllProducts

        /// <summary>
        /// RemoveAllProducts
        /// </summary>
        private void RemoveAllProducts()
        {
            try
            {
                // Remove all moves the products currently shown in the in-book view, so only rows
                // passing the in-book filters leave the book.
                List<SellingPriceBookStructure> existingIn = this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList,
                                                                    addList = this.addRemovePriceBookProductsView.ProductsInPriceBookViewList,
                                                                    existingNotIn = this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                if (existingIn != null && existingIn.Count > 0)
                {
                    if (existingNotIn == null)
                        existingNotIn = new List<SellingPriceBookStructure>();

                    // A copy of the view list is walked because, with no in-book filter set, the
                    // view list can be the same instance as existingIn, and removing from a list
                    // while its ForEach runs could throw.
                    addList.ToList().ForEach(fe =>
                    {
                        SellingPriceBookStructure fromList = existingIn.Find(f => f.ProductID == fe.ProductID);

                        if (fromList != null)
                        {
                            existingIn.Remove(fromList);

                            // A product marked New was added this session and never saved, so
                            // removing it just cancels it (None); any other product was in the
                            // book, so it is marked Delete for Save to send.
                            if (fromList.ObjectState == ObjectState.New)
                            {
                                fromList.ObjectState = ObjectState.None;
                            }
                            else
                            {
                                fromList.ObjectState = ObjectState.Delete;
                            }

                            existingNotIn.Add(fromList);
                        }
                    });

                    // No search runs here; OnRemoveItems refreshes the filters and both view lists
                    // afterwards.
                    this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList = existingIn;
                    this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = existingNotIn;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Remove Selected Products
        /// </summary>
        #region RemoveSelectedProducts

        /// <summary>
        /// Remove Selected Products
        /// </summary>
        private void RemoveSelectedProducts()
        {
            try
            {
                // Selected IDs are resolved against the full in-book search list; IDs not found
                // there, including repeats after their first match, are skipped, and moved rows
                // get the same state rule as RemoveAllProducts.
                List<int> removeList = this.addRemovePriceBookProductsView.RemovedProductList;

                if (removeList != null && removeList.Count > 0)
                {
                    List<SellingPriceBookStructure> productsIn = this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList,
                        productsNotIn = this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                    if (productsNotIn == null)
                        productsNotIn = new List<SellingPriceBookStructure>();

                    removeList.ForEach(fe =>
                                           {
                                               SellingPriceBookStructure fromList = productsIn.Find(f => f.ProductID == fe);

                                               if (fromList != null)
                                               {
                                                   productsIn.Remove(fromList);

                                                   if (fromList.ObjectState == ObjectState.New)
                                                   {
                                                       fromList.ObjectState = ObjectState.None;
                                                   }
                                                   else
                                                   {
                                                       fromList.ObjectState = ObjectState.Delete;
                                                   }

                                                   productsNotIn.Add(fromList);
                                               }
                                           });

                    // As in RemoveAllProducts, no search runs here; the caller refreshes both
                    // views.
                    this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList = productsIn;
                    this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = productsNotIn;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Save Or Update
        /// </summary>
        /// <returns>bool</returns>
        #region Save

        /// <summary>
        /// Save Or Update
        /// </summary>
        /// <returns>bool</returns>
        private bool Save()
        {
            // Both full search lists are read, not the filtered views, so pending changes hidden
            // by a filter are still saved.
            List<SellingPriceBookStructure> productsIn = this.addRemovePriceBookProductsView.ProductsInPriceBookSearchList,
                productsNotIn = this.addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

            try
            {
                List<SellingPriceBookStructure> saveList = new List<SellingPriceBookStructure>();

                if (productsIn != null && productsIn.Count > 0)
                {
                    // Only in-book rows marked New are sent as additions; rows already in the
                    // book, or re-added after a pending delete, carry None and are not sent.
                    List<SellingPriceBookStructure> productsInList = productsIn.FindAll(fa => fa.ObjectState == ObjectState.New);

                    if (productsInList != null && productsInList.Count > 0)
                    {
                        productsInList.ForEach(fe =>
                                                   {
                                                       // Each added row is stamped with
                                                       // cSession.LogedInEmployeeID and with the current
                                                       // price book ID as owner before it is queued.
                                                       fe.CreatedUserID = cSession.LogedInEmployeeID;
                                                       fe.OwnerID = this.addRemovePriceBookProductsView.PriceBookID;
                                                       fe.ProductSellingPrice = -999;
                                                       saveList.Add(fe);
                                                   }
                            );
                    }
                }

                if (productsNotIn != null && productsNotIn.Count > 0)
                {
                    // Rows outside the book marked Delete are the removals; they get the same user
                    // and owner stamps, but their selling price is left as it is.
                    List<SellingPriceBookStructure> productNotInList = productsNotIn.FindAll(fa => fa.ObjectState == ObjectState.Delete);

                    if (productNotInList != null && productNotInList.Count > 0)
                    {
                        productNotInList.ForEach(fe =>
                                                     {
                                                         fe.CreatedUserID = cSession.LogedInEmployeeID;
                                                         fe.OwnerID = this.addRemovePriceBookProductsView.PriceBookID;
                                                         saveList.Add(fe);
                                                     }
                            );
                    }
                }

                // One model call sends additions and removals together; when nothing is pending,
                // no call is made and IsProductsSaved is left as it was, but the method still
                // returns true.
                if (saveList != null && saveList.Count > 0)
                {
                    this.priceBookModel.SellingPriceBookProductSave(saveList);

                    // Flags on both lists are cleared only after the model call returns, so a
                    // second save sends nothing; if the call throws, the marks stay and a retry
                    // resends the same rows.
                    this.ResetSaveFlags(productsIn);
                    this.ResetSaveFlags(productsNotIn);

                    this.addRemovePriceBookProductsView.IsProductsSaved = true;
                }

                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This function resets list item save flags
        /// </summary>
        /// <param name="objectList">Search List</param>
        private void ResetSaveFlags(List<SellingPriceBookStructure> objectList)
        {
            try
            {
                // A null list is allowed and left alone; every item in a non-null list, changed or
                // not, is set to None.
                if (objectList != null)
                {
                    objectList.ForEach(fe =>
                    {
                        fe.ObjectState = ObjectState.None;
                    });
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Exposed Events

        /// <summary>
        /// Selling Price Book On Form Load Event
        /// </summary>
        #region OnFormLoad

        /// <summary>
        /// Selling Price Book Form Load Event
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                // The order is required: BindLookups supplies the full lookup lists,
                // LoadPriceBookProducts fills the search lists, and only then can
                // LoadPriceBookProductSearchFilters resolve product IDs from the one against the
                // other.
                this.BindLookups();

                this.LoadPriceBookProducts();

                this.LoadPriceBookProductSearchFilters();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Selling Price Book On Search Event
        /// </summary>
        #region OnSearch

        /// <summary>
        /// Selling Price Book On Search Event
        /// </summary>
        /// <param name="filterFunction">Filter Function</param>
        public void OnSearch(int filterFunction)
        {
            try
            {
                // The argument is compared with FilterFunctions values; any other number does
                // nothing.
                if (filterFunction == (int)FilterFunctions.ProductsNotIn)
                {
                    this.SearchWithinProductsNotIn();
                }
                else if (filterFunction == (int)FilterFunctions.ProductsIn)
                {
                    this.SearchWithinProductsIn();
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Selling Price Book On Add Event
        /// </summary>
        #region OnAddItems

        /// <summary>
        /// OnAddItems
        /// </summary>
        /// <param name="bAddAll">Add All</param>
        public void OnAddItems(bool bAddAll)
        {
            try
            {
                if (bAddAll)
                {
                    this.AddAllProducts();
                }
                else
                {
                    this.AddSelectedProducts();
                }

                // Dropdowns are rebuilt after the move because the departments, categories and
                // suppliers on each side may have changed; the searches then apply the current
                // filter values to the updated lists.
                this.LoadPriceBookProductSearchFilters();

                this.OnSearch((int)FilterFunctions.ProductsNotIn);
                this.OnSearch((int)FilterFunctions.ProductsIn);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Selling Price Book On Remove Event
        /// </summary>
        #region OnRemoveItems

        /// <summary>
        /// OnRemoveItems
        /// </summary>
        /// <param name="bRemoveAll">Remove All</param>
        public void OnRemoveItems(bool bRemoveAll)
        {
            try
            {
                if (bRemoveAll)
                {
                    this.RemoveAllProducts();
                }
                else
                {
                    this.RemoveSelectedProducts();
                }

                // Same refresh sequence as OnAddItems; it is the only refresh after a removal,
                // since the remove methods run no search.
                this.LoadPriceBookProductSearchFilters();

                this.OnSearch((int)FilterFunctions.ProductsNotIn);
                this.OnSearch((int)FilterFunctions.ProductsIn);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        /// <summary>
        /// Selling Price Book On Save Product-prices
        /// </summary>
        #region OnSave

        /// <summary>
        /// OnSave
        /// </summary>
        public void OnSave()
        {
            try
            {
                // Save returns true whenever it completes, so the success message follows any save
                // that does not throw, even one with nothing to send; an exception from the model
                // reaches the caller with no message shown.
                if (this.Save())
                {
                    this.addRemovePriceBookProductsView.ShowMessage = mCommon.TranslateText("Successfully Saved", "");
                }
                else
                {
                    this.addRemovePriceBookProductsView.ErrorMessage = mCommon.TranslateText("Error While Saving", "");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #endregion
    }
}
