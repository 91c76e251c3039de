/*
 * Drives a screen that moves products, and the handset–tariff combinations that go with them, into
 * and out of one price book, keeping every list and filter value on the view and writing results
 * back through its properties. Each side has a full search list and a filtered view list: loads
 * fill the search lists from the model, the search methods narrow them by the view's filters, and
 * the add, remove, check and uncheck handlers move items between the in and not-in lists while
 * setting ObjectState. New in an in list and Deleted in a not-in list mark a pending change, and
 * Saved marks none. OnSave sends only the pending items and then marks everything Saved.
 * Combination lists load lazily, and existing combinations must load before non-existing ones
 * because the second load subtracts the first.
 */
#region Using Directives


using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View;
using Calritro.View.PriceBook;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using System.Threading.Tasks;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;
using ReferenceDataTypeEnum = Calritro.Enumerators.ReferenceTypes;



#endregion

namespace Calritro.View.Presenter.PriceBook
{
    public class AddRemovePriceBookProductsPresenter
    {
        /// <summary>
        /// The view is the only store of list and filter state. Every method reads its inputs from
        /// it and writes results back to it, so the presenter holds no lists of its own.
        /// </summary>
        IAddRemovePriceBookProductsView addRemovePriceBookProductsView = null;
        /// <summary>
        /// Created once per presenter and used for all lookups, loads and the final save.
        /// </summary>
        PriceBookModel priceBookModel = null;

        /// <summary>
        /// Only stores the view and creates the model; nothing is loaded until OnFormLoad runs.
        /// </summary>
        public AddRemovePriceBookProductsPresenter(IAddRemovePriceBookProductsView pAddRemovePriceBookProductsView)
        {
            priceBookModel = new PriceBookModel();
            addRemovePriceBookProductsView = pAddRemovePriceBookProductsView;
        }

        /// <summary>
        /// Fetches all reference data once, then splits it by DataType into department and category
        /// lists, each with a translated Not Set entry of ID 0 put first. The three department and
        /// three category filter lists start out holding just that Not Set entry.
        /// LoadPriceBookProductSearchFilters later replaces them with the values that occur in the
        /// data. The full lists are kept as lookups that the list-building methods resolve IDs
        /// against, so this must run before any of them.
        /// </summary>
        private void BindLookups()
        {
            try
            {
                List<ReferenceData> ReferenceDataList = priceBookModel.SetupViewLookUpList();
                List<ReferenceData> DepartmentList;

                DepartmentList = ReferenceDataList.Where(p => p.DataType == (int)ReferenceDataTypeEnum.ProductTypeDepartment).ToList();
                if (DepartmentList == null) DepartmentList = new List<ReferenceData>();
                // ID 0 is the value every search method reads as "filter off".
                DepartmentList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataTypeEnum.ProductTypeDepartment });

                // FindAll returns a new list on each call, so each of the three filter controls
                // gets its own list holding only Not Set.
                addRemovePriceBookProductsView.ProductInDepartmentViewList = DepartmentList.FindAll(s => s.ID == 0);
                addRemovePriceBookProductsView.ProductNotInDepartmentViewList = DepartmentList.FindAll(s => s.ID == 0);
                addRemovePriceBookProductsView.HandsetDepartmentViewList = DepartmentList.FindAll(s => s.ID == 0);

                // Full department lookup ordered by ID with Not Set first. ProductDepartmentList
                // resolves department IDs against it.
                addRemovePriceBookProductsView.ProductDepartmentLookUpList = DepartmentList.OrderBy(s => s.ID).ToList();

                var CategoryList = ReferenceDataList.Where(p => p.DataType == (int)ReferenceDataTypeEnum.ProductTypeCategory).ToList();
                if (CategoryList == null) CategoryList = new List<ReferenceData>();
                CategoryList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataTypeEnum.ProductTypeDepartment });

                addRemovePriceBookProductsView.ProductInCategoryViewList = CategoryList.FindAll(s => s.ID == 0);
                addRemovePriceBookProductsView.ProductNotInCategoryViewList = CategoryList.FindAll(s => s.ID == 0);
                addRemovePriceBookProductsView.HandsetCategoryViewList = CategoryList.FindAll(s => s.ID == 0);

                // Full category lookup. ProductCategoryList and ProductCategoryListByDepartment
                // use it for both product and handset categories.
                addRemovePriceBookProductsView.ProductCategoryLookUpList = CategoryList.OrderBy(s => s.ID).ToList();

                // Date-range choices for the "added" filters. Each ID from 2 to 8 is turned into a
                // start date by GetAddedFrom, ID 1 gives today, and 0 leaves the date filter off.
                List<ReferenceData> AddedFromLookUpList = new List<ReferenceData>
                {
                    new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>") },
                    new ReferenceData { ID = 1, Name = mCommon.TranslateText("Today") },
                    new ReferenceData { ID = 2, Name = mCommon.TranslateText("Yesterday") },
                    new ReferenceData { ID = 3, Name = mCommon.TranslateText("This Week") },
                    new ReferenceData { ID = 4, Name = mCommon.TranslateText("Last Week") },
                    new ReferenceData { ID = 5, Name = mCommon.TranslateText("This Month") },
                    new ReferenceData { ID = 6, Name = mCommon.TranslateText("Last Month") },
                    new ReferenceData { ID = 7, Name = mCommon.TranslateText("This Year") },
                    new ReferenceData { ID = 8, Name = mCommon.TranslateText("Last Year") }
                };

                // The first view property takes this list and the other two take copies, so no two
                // controls share one list instance.
                addRemovePriceBookProductsView.ProductsInAddedFrom = AddedFromLookUpList;
                addRemovePriceBookProductsView.ProductsNotInAddedFrom = new List<ReferenceData>(AddedFromLookUpList);
                addRemovePriceBookProductsView.HandsetsAddedFrom = new List<ReferenceData>(AddedFromLookUpList);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Queries the model twice for the same price book: once for products already in it and
        /// once for those not in it. Each raw result becomes the search list that filters and moves
        /// work on, and a name-sorted copy becomes what is shown. Both product searches then run,
        /// so filter values already on the view apply at once. The second search may also load all
        /// non-existing combinations through OnSearch.
        /// </summary>
        private void LoadPriceBookProducts()
        {
            try
            {
                // IsOnlyExisting true asks for the products in the book; the second parameter,
                // with false, asks for the rest.
                PriceBookProductSearchParam SearchInTrue = new PriceBookProductSearchParam
                {
                    PriceBookID = addRemovePriceBookProductsView.PriceBookID,
                    IsOnlyExisting = true
                };

                PriceBookProductSearchParam SearchInFalse = new PriceBookProductSearchParam
                {
                    PriceBookID = addRemovePriceBookProductsView.PriceBookID,
                    IsOnlyExisting = false
                };
                
                // Both calls use the PriceBookID the view holds, so that ID must be set before the
                // form loads.
                var ProductsInPriceBookList = priceBookModel.PriceBookProductList(SearchInTrue);
                var ProductsNotInPriceBookList = priceBookModel.PriceBookProductList(SearchInFalse);

                addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = ProductsNotInPriceBookList;
                // OrderBy plus ToList makes a new list, so the view list is never the same
                // instance as the search list. AddAllProducts depends on this when it removes from
                // one list while walking the other.
                addRemovePriceBookProductsView.ProductsNotInPriceBookViewList = ProductsNotInPriceBookList.OrderBy(ob => ob.ProductName).ToList();

                addRemovePriceBookProductsView.ProductsInPriceBookSearchList = ProductsInPriceBookList;
                addRemovePriceBookProductsView.ProductsInPriceBookViewList = ProductsInPriceBookList.OrderBy(ob => ob.ProductName).ToList();

                // Applies the not-in product filters.
                OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProduct);
                // Applies the in-book product filters and may trigger the one-time full
                // combination load.
                OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads the handset–tariff combinations already stored for the price book into
        /// CombinationsInPriceBookSearchList. It must run before
        /// LoadNonExistingHandsetTariffCombinations, which drops any pair found in that list.
        /// </summary>
        private void LoadExistingHandsetTariffCombinations()
        {
            try
            {
                PriceBookProductSearchParam SearchInTrue = new PriceBookProductSearchParam
                {
                    PriceBookID = addRemovePriceBookProductsView.PriceBookID,
                    IsOnlyExisting = true
                };
                            
                addRemovePriceBookProductsView.CombinationsInPriceBookSearchList = priceBookModel.PriceBookHandsetTariffCombinationList(SearchInTrue);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Builds every tariff–handset pair the price book could hold but does not, from the tariff
        /// and handset lists the model returns; bOnlyActive is passed to the model as IsOnlyActive.
        /// It removes pairs already in CombinationsInPriceBookSearchList, copies names and other
        /// display fields onto each pair, and carries over pending deletions from the previous
        /// not-in list. When the result is null or no pairs remain after the join, the not-in list
        /// is set to null.
        /// </summary>
        private void LoadNonExistingHandsetTariffCombinations(bool bOnlyActive)
        {
            try
            {
                PriceBookHandsetTariffSearchParam SearchInFalse = new PriceBookHandsetTariffSearchParam
                {
                    PriceBookID = addRemovePriceBookProductsView.PriceBookID,
                    IsOnlyActive = bOnlyActive
                };

                // One call returns both the tariff list and the handset list that the join below
                // combines.
                var CommissionList = priceBookModel.PriceBookHandsetTariffList(SearchInFalse);

                if (CommissionList != null)
                {
                    var Tariffs = CommissionList.TariffList.ToList();
                    var Handsets = CommissionList.HandsetList.ToList();
                    if (Tariffs != null && Handsets != null)
                    {
                        // Tariffs match handsets with the same HandsetClassID. A tariff
                        // HandsetSupplierID of 0 matches any supplier; otherwise only that
                        // supplier matches. Grouping by ProductID and HandsetProductID keeps one
                        // pair per tariff and handset. Example: tariff 10 in class 5 with supplier
                        // 0, and handsets 20 (supplier 2) and 21 (supplier 3) in class 5, give
                        // pairs 10/20 and 10/21. With supplier 2 on the tariff, only 10/20
                        // remains.
                        var Combinations = (from t in Tariffs
                                            join h in Handsets on t.HandsetClassID equals h.HandsetClassID
                                            where t.HandsetSupplierID == 0 || t.HandsetSupplierID == h.HandsetSupplierID
                                            group t by new { t.ProductID, h.HandsetProductID } into grp
                                            select new PriceBookCommission() { ProductID = grp.Key.ProductID, HandsetProductID = grp.Key.HandsetProductID })
                                                .ToList();

                        if (Combinations != null && Combinations.Count > 0)
                        {
                            var existingCombinations = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;

                            if (existingCombinations != null && existingCombinations.Count > 0)
                            {
                                // Drops pairs whose ProductID and HandsetProductID both match an
                                // existing combination, so a pair is not in both the in and not-in
                                // lists at once.
                                Combinations = Combinations.Where(w => !existingCombinations.Any(e => w.ProductID == e.ProductID && w.HandsetProductID == e.HandsetProductID)).ToList();
                            }

                            // Each iteration writes only to its own pair and only reads Tariffs
                            // and Handsets, so no written state is shared across threads. The
                            // first tariff with the ProductID and the first handset with the
                            // HandsetProductID supply the display fields.
                            Parallel.ForEach(Combinations, delegate(PriceBookCommission fe)
                            {
                                PriceBookCommission t = Tariffs.Find(f => f.ProductID == fe.ProductID);
                                PriceBookCommission h = Handsets.Find(f => f.HandsetProductID == fe.HandsetProductID);

                                if (t != null)
                                {
                                    fe.ProductName = t.ProductName;
                                    fe.IsProductActive = t.IsProductActive;
                                    fe.ProductCategoryID = t.ProductCategoryID;
                                    fe.ProductDepartmentID = t.ProductDepartmentID;
                                    fe.ProductCreatedDate = t.ProductCreatedDate;
                                }

                                if (h != null)
                                {
                                    fe.HandsetName = h.HandsetName;
                                    fe.IsHandsetActive = h.IsHandsetActive;
                                    fe.HandsetCategoryID = h.HandsetCategoryID;
                                    fe.HandsetDepartmentID = h.HandsetDepartmentID;
                                    fe.HandsetCreatedDate = h.HandsetCreatedDate;
                                }
                            });

                            // The previous not-in list may hold pairs marked Deleted by a removal
                            // since the last save. The rebuilt pairs are new objects, so without
                            // this step they would not carry that state, and Save, which sends
                            // Deleted pairs from this list, would lose those removals.
                            var notInList = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                            if (notInList != null)
                            {
                                // Matching is by ProductID and HandsetProductID, because the old
                                // and new pair objects are different instances.
                                var deletedList = notInList.FindAll(fa => fa.ObjectState == ObjectState.Deleted);
                                if (deletedList != null && deletedList.Count > 0)
                                {
                                    Parallel.ForEach(Combinations, delegate(PriceBookCommission fe)
                                    {
                                        PriceBookCommission t = deletedList.Find(f => f.ProductID == fe.ProductID && f.HandsetProductID == fe.HandsetProductID);
                                        if (t != null)
                                        {
                                            fe.ObjectState = ObjectState.Deleted;
                                        }
                                    });
                                }
                            }

                            addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = Combinations;

                            // Returning here skips the null assignment below, which covers every
                            // path that produced no pairs.
                            return;
                        }
                    }
                }

                addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Narrows ProductsNotInPriceBookSearchList by each not-in filter the view holds. Each
        /// filter applies to the previous result, and the outcome is shown sorted by name. Text
        /// filters match trimmed, upper-cased substrings and skip items whose field is null. A zero
        /// ID or an empty string means that filter is off.
        /// </summary>
        private void SearchWithinProductsNotIn()
        {
            try
            {
                List<PriceBookCommission> SearchList = addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                if (!String.IsNullOrEmpty(addRemovePriceBookProductsView.ProductsNotInNameFiler))
                {
                    // Example: the filter " gal " matches the product name "Galaxy S", because
                    // both sides are trimmed and upper-cased before Contains.
                    SearchList = SearchList.FindAll(fa => fa.ProductName != null && fa.ProductName.Trim().ToUpper().Contains(addRemovePriceBookProductsView.ProductsNotInNameFiler.Trim().ToUpper()));
                }

                if (!String.IsNullOrEmpty(addRemovePriceBookProductsView.ProductsNotInCodeFiler))
                {
                    SearchList = SearchList.FindAll(fa => fa.ProductCode != null && fa.ProductCode.Trim().ToUpper().Contains(addRemovePriceBookProductsView.ProductsNotInCodeFiler.Trim().ToUpper()));
                }
                
                if (addRemovePriceBookProductsView.ProductsNotInCategoryIDFiler != 0)
                {
                    SearchList = SearchList.FindAll(fa => fa.ProductCategoryID == addRemovePriceBookProductsView.ProductsNotInCategoryIDFiler);
                }

                if (addRemovePriceBookProductsView.ProductsNotInDepartmentIDFiler != 0)
                {
                    SearchList = SearchList.FindAll(fa => fa.ProductDepartmentID == addRemovePriceBookProductsView.ProductsNotInDepartmentIDFiler);
                }

                // When set, only products flagged active remain.
                if (addRemovePriceBookProductsView.IsProductsNotInIsOnlyActiveFiler)
                    SearchList = SearchList.FindAll(fa => fa.IsProductActive);

                // Only a lower bound is applied. Items created on or after the start date from
                // GetAddedFrom are kept, and comparing dates only means the time of day does not
                // matter.
                if (addRemovePriceBookProductsView.ProductsNotInAddedIDFiler != 0)
                {
                    DateTime addedFrom = GetAddedFrom(addRemovePriceBookProductsView.ProductsNotInAddedIDFiler);
                    SearchList = SearchList.FindAll(fa => fa.ProductCreatedDate.Date >= addedFrom);
                }

                if (SearchList != null)
                {
                    addRemovePriceBookProductsView.ProductsNotInPriceBookViewList = SearchList.OrderBy(ob => ob.ProductName).ToList();
                }
                else
                {
                    addRemovePriceBookProductsView.ProductsNotInPriceBookViewList = null;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Applies the same filters as SearchWithinProductsNotIn, read from the in-book filter
        /// fields, to ProductsInPriceBookSearchList. Unlike that method, the result is not sorted.
        /// When no filter applies, the view is given the search list instance itself, which is why
        /// RemoveAllProducts walks a copy of the view list.
        /// </summary>
        private void SearchWithinProductsIn()
        {
            try
            {
                List<PriceBookCommission> SearchList = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;

                // A null or empty search list skips filtering and is passed through as it is.
                if (SearchList != null && SearchList.Count > 0)
                {
                    if (!String.IsNullOrEmpty(addRemovePriceBookProductsView.ProductsInNameFiler))
                    {
                        SearchList = SearchList.FindAll(fa => fa.ProductName != null && fa.ProductName.Trim().ToUpper().Contains(addRemovePriceBookProductsView.ProductsInNameFiler.Trim().ToUpper()));
                    }

                    if (!String.IsNullOrEmpty(addRemovePriceBookProductsView.ProductsInCodeFiler))
                    {
                        SearchList = SearchList.FindAll(fa => fa.ProductCode != null && fa.ProductCode.Trim().ToUpper().Contains(addRemovePriceBookProductsView.ProductsInCodeFiler.Trim().ToUpper()));
                    }
                    
                    if (addRemovePriceBookProductsView.ProductsInCategoryIDFiler != 0)
                    {
                        SearchList = SearchList.FindAll(fa => fa.ProductCategoryID == addRemovePriceBookProductsView.ProductsInCategoryIDFiler);
                    }

                    if (addRemovePriceBookProductsView.ProductsInDepartmentIDFiler != 0)
                    {
                        SearchList = SearchList.FindAll(fa => fa.ProductDepartmentID == addRemovePriceBookProductsView.ProductsInDepartmentIDFiler);
                    }

                    if (addRemovePriceBookProductsView.IsProductsInIsOnlyActiveFiler)
                        SearchList = SearchList.FindAll(fa => fa.IsProductActive);

                    if (addRemovePriceBookProductsView.ProductsInAddedIDFiler != 0)
                    {
                        DateTime addedFrom = GetAddedFrom(addRemovePriceBookProductsView.ProductsInAddedIDFiler);
                        // Same date rule as for the not-in list: created on or after the start
                        // date returned for the chosen ID.
                        SearchList = SearchList.FindAll(fa => fa.ProductCreatedDate.Date >= addedFrom);
                    }
                }

                if (SearchList != null)
                {
                    addRemovePriceBookProductsView.ProductsInPriceBookViewList = SearchList;
                }
                else
                {
                    addRemovePriceBookProductsView.ProductsInPriceBookViewList = null;
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Applies the handset filters to either the existing combination list (bExisting true) or
        /// the non-existing one, and stores the result as that side's filter list. A copy is
        /// stored, so the Add and Remove calls that TariffHandsetCheck and TariffHandsetUnCheck
        /// make on a filter list leave the search list untouched.
        /// </summary>
        private void SearchWithinHandsets(bool bExisting)
        {
            try
            {
                List<PriceBookCommission> SearchList = null;

                if (bExisting)
                {
                    SearchList = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                }
                else
                {
                    SearchList = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                }

                // Only the handset fields of each pair are compared here. Product filtering
                // happens later, when ShowCombinations narrows the lists to the selected product.
                if (SearchList != null && SearchList.Count > 0)
                {
                    if (!String.IsNullOrEmpty(addRemovePriceBookProductsView.HandsetNameFiler))
                    {
                        // Same trimmed, case-insensitive substring rule as the product name
                        // filters, applied to HandsetName.
                        SearchList = SearchList.FindAll(fa => fa.HandsetName != null && fa.HandsetName.Trim().ToUpper().Contains(addRemovePriceBookProductsView.HandsetNameFiler.Trim().ToUpper()));
                    }

                    if (addRemovePriceBookProductsView.HandsetCategoryIDFilter != 0)
                    {
                        SearchList = SearchList.FindAll(fa => fa.HandsetCategoryID == addRemovePriceBookProductsView.HandsetCategoryIDFilter);
                    }

                    if (addRemovePriceBookProductsView.HandsetDepartmentIDFilter != 0)
                    {
                        SearchList = SearchList.FindAll(fa => fa.HandsetDepartmentID == addRemovePriceBookProductsView.HandsetDepartmentIDFilter);
                    }

                    if (addRemovePriceBookProductsView.IsHandsetOnlyActiveFilter)
                        SearchList = SearchList.FindAll(fa => fa.IsHandsetActive);

                    if (addRemovePriceBookProductsView.HandsetAddedIDFilter != 0)
                    {
                        DateTime addedFrom = GetAddedFrom(addRemovePriceBookProductsView.HandsetAddedIDFilter);
                        // Filters on the handset's creation date, not the tariff's.
                        SearchList = SearchList.FindAll(fa => fa.HandsetCreatedDate.Date >= addedFrom);
                    }
                }

                if (SearchList != null)
                {
                    if (bExisting)
                    {
                        addRemovePriceBookProductsView.CombinationsInPriceBookFilterList = new List<PriceBookCommission>(SearchList);
                    }
                    else
                    {
                        addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList = new List<PriceBookCommission>(SearchList);
                    }
                }
                else
                {
                    if (bExisting)
                    {
                        addRemovePriceBookProductsView.CombinationsInPriceBookFilterList = null;
                    }
                    else
                    {
                        addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList = null;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Turns an added-from ID into the earliest creation date that a filter keeps, counting
        /// from today at midnight. 2 is yesterday; 3 is the Sunday that starts this week; 4 is the
        /// Sunday a week earlier; 5 and 6 are the first of this month and of last month; 7 and 8
        /// are the first of January this year and last year. 1, or any ID without a branch, returns
        /// today. Example: on a Wednesday, DayOfWeek is 3, so ID 3 goes back 3 days and ID 4 goes
        /// back 10 days.
        /// </summary>
        private DateTime GetAddedFrom(int addedID)
        {
            DateTime addedFrom = DateTime.Now.Date;
            if (addedID == 2) addedFrom = addedFrom.AddDays(-1);

            if (addedID == 3)
            {
                // DayOfWeek counts from Sunday as 0, so this is the number of days since Sunday.
                // On a Sunday it is 0 and the start is today.
                int daysBack = (int)(addedFrom.DayOfWeek);
                if (daysBack < 0)
                {
                    daysBack += 7;
                }
                addedFrom = addedFrom.AddDays(daysBack * (-1));
            }

            if (addedID == 4)
            {
                // Seven days more than the this-week case reaches the Sunday of the previous week.
                // On a Sunday that is exactly seven days back.
                int daysBack = (int)(addedFrom.DayOfWeek);
                if (daysBack < 0)
                {
                    daysBack += 14;
                }
                else
                {
                    daysBack += 7;
                }
                addedFrom = addedFrom.AddDays(daysBack * (-1));
            }

            if (addedID == 5) addedFrom = new DateTime(addedFrom.Year, addedFrom.Month, 1);
            // AddMonths rolls January back into December, so on 15 January this gives 1 December
            // of the previous year.
            if (addedID == 6) addedFrom = new DateTime(addedFrom.Year, addedFrom.Month, 1).AddMonths(-1);
            if (addedID == 7) addedFrom = new DateTime(addedFrom.Year, 1, 1);
            // Example: any day in a given year gives 1 January of the year before.
            if (addedID == 8) addedFrom = new DateTime(addedFrom.Year, 1, 1).AddYears(-1);

            return addedFrom;
        }

        /// <summary>
        /// Shows only the combinations of the product selected on the view, taken from the filtered
        /// in and not-in combination lists. With no product selected (ID 0), or both filter lists
        /// null, both shown lists are cleared.
        /// </summary>
        private void ShowCombinations()
        {
            try
            {
                var FilterIn = addRemovePriceBookProductsView.CombinationsInPriceBookFilterList;
                var FilterNotIn = addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList;
                int selectedProductID = addRemovePriceBookProductsView.SelectedProductID;

                if ((FilterIn == null && FilterNotIn == null) || selectedProductID == 0)
                {
                    addRemovePriceBookProductsView.CombinationsInPriceBookViewList = null;
                    addRemovePriceBookProductsView.CombinationsNotInPriceBookViewList = null;
                }
                else
                {
                    // The filter lists already hold the handset-filtered pairs; this step keeps
                    // those whose tariff ProductID is the selected product.
                    if (FilterIn != null) addRemovePriceBookProductsView.CombinationsInPriceBookViewList = FilterIn.FindAll(fa => fa.ProductID == selectedProductID);
                    if (FilterNotIn != null) addRemovePriceBookProductsView.CombinationsNotInPriceBookViewList = FilterNotIn.FindAll(fa => fa.ProductID == selectedProductID);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Rebuilds the department and category dropdowns so that they offer only values found in
        /// the current lists. Product filters come from the in and not-in product lists. Handset
        /// filters come from the existing combinations, by their handset fields. It is called after
        /// loads and moves because moving products changes which values occur on each side.
        /// </summary>
        private void LoadPriceBookProductSearchFilters()
        {
            try
            {
                addRemovePriceBookProductsView.ProductInDepartmentViewList = ProductDepartmentList(addRemovePriceBookProductsView.ProductsInPriceBookSearchList, false);
                addRemovePriceBookProductsView.ProductNotInDepartmentViewList = ProductDepartmentList(addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList, false);
                // Handset dropdowns here use only the existing combinations.
                // LoadPriceBookCombinationFilters widens them once non-existing pairs are loaded.
                addRemovePriceBookProductsView.HandsetDepartmentViewList = ProductDepartmentList(addRemovePriceBookProductsView.CombinationsInPriceBookSearchList, true);

                addRemovePriceBookProductsView.ProductInCategoryViewList = ProductCategoryList(addRemovePriceBookProductsView.ProductsInPriceBookSearchList, false);
                addRemovePriceBookProductsView.ProductNotInCategoryViewList = ProductCategoryList(addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList, false);
                addRemovePriceBookProductsView.HandsetCategoryViewList = ProductCategoryList(addRemovePriceBookProductsView.CombinationsInPriceBookSearchList, true);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Rebuilds the handset department and category dropdowns from existing and non-existing
        /// combinations together, so that every handset the grid could show has its values offered.
        /// When both lists are null or empty, the dropdowns keep their previous contents.
        /// </summary>
        private void LoadPriceBookCombinationFilters()
        {
            try
            {
                List<PriceBookCommission> CombinationsIn = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                List<PriceBookCommission> CombinationsNotIn = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                // A fresh list, so AddRange never changes the view's own lists.
                List<PriceBookCommission> Combinations = new List<PriceBookCommission>();
                if (CombinationsIn != null) Combinations.AddRange(CombinationsIn);
                if (CombinationsNotIn != null) Combinations.AddRange(CombinationsNotIn);
                if (Combinations != null && Combinations.Count > 0)
                {
                    addRemovePriceBookProductsView.HandsetDepartmentViewList = ProductDepartmentList(Combinations, true);
                    addRemovePriceBookProductsView.HandsetCategoryViewList = ProductCategoryList(Combinations, true);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the Not Set entry plus the lookup entry for each distinct department ID in the
        /// items, taken from handset or product department IDs according to IsHandset, ordered by
        /// name. IDs missing from ProductDepartmentLookUpList are dropped, so that lookup must
        /// already be filled by BindLookups. Example: items with departments 4, 4 and 9, where only
        /// 4 is in the lookup, give Not Set and department 4. A null list gives only Not Set.
        /// </summary>
        private List<ReferenceData> ProductDepartmentList(List<PriceBookCommission> SearchList, bool IsHandset)
        {
            List<ReferenceData> ViewList;

            try
            {
                List<ReferenceData> pdl = new List<ReferenceData>();
                pdl.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataTypeEnum.NotSet });
                if (SearchList != null)
                {
                    IEnumerable<int> DepartmentList = null;
                    if (IsHandset)
                    {
                        DepartmentList = (from p in SearchList select p.HandsetDepartmentID).Distinct();
                    }
                    else
                    {
                        DepartmentList = (from p in SearchList select p.ProductDepartmentID).Distinct();
                    }

                    // ToList runs the Distinct query once before the lookups are resolved.
                    DepartmentList.ToList().ForEach(fa =>
                        {
                            ReferenceData p = addRemovePriceBookProductsView.ProductDepartmentLookUpList.Find(s => s.ID == fa);
                            if (p != null) pdl.Add(p);
                        });
                }

                // Sorting by translated Name means Not Set is placed by its name, not forced
                // first.
                ViewList = pdl.OrderBy(ob => ob.Name).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return ViewList;
        }

        /// <summary>
        /// Works like ProductDepartmentList but for category IDs, resolved against
        /// ProductCategoryLookUpList. Handset categories are looked up in that same category list.
        /// </summary>
        private List<ReferenceData> ProductCategoryList(List<PriceBookCommission> SearchList, bool IsHandset)
        {
            List<ReferenceData> ViewList;

            try
            {
                List<ReferenceData> pdl = new List<ReferenceData>();
                pdl.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataTypeEnum.NotSet });
                if (SearchList != null)
                {
                    IEnumerable<int> CategoryList = null;
                    if (IsHandset)
                    {
                        CategoryList = (from p in SearchList select p.HandsetCategoryID).Distinct();
                    }
                    else
                    {
                        CategoryList = (from p in SearchList select p.ProductCategoryID).Distinct();
                    }

                    CategoryList.ToList().ForEach(fa =>
                        {
                            ReferenceData p = addRemovePriceBookProductsView.ProductCategoryLookUpList.Find(s => s.ID == fa);
                            if (p != null) pdl.Add(p);
                        });
                }

                ViewList = pdl.OrderBy(ob => ob.Name).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return ViewList;
        }

        /// <summary>
        /// Filters both combination lists, existing then non-existing, and then narrows the shown
        /// grids to the selected product. ShowCombinations reads the filter lists that the two
        /// searches write, so it has to run last.
        /// </summary>
        private void SearchHandsets()
        {
            try
            {
                SearchWithinHandsets(true);
                SearchWithinHandsets(false);

                ShowCombinations();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Moves the products whose IDs the view reports as added from the not-in search list to
        /// the in search list, then reruns both product searches. A product marked Deleted by an
        /// unsaved removal goes back to Saved, so nothing is sent for it; any other product becomes
        /// New, so Save sends it as an addition. IDs not found in the not-in list are ignored.
        /// </summary>
        private void AddSelectedProducts()
        {
            try
            {
                var addedList = addRemovePriceBookProductsView.AddedProductList;
                if (addedList != null && addedList.Count > 0)
                {
                    var existingIn = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;
                    var existingNotIn = addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                    // Starting an empty in list lets the first addition work when the book had no
                    // products.
                    if (existingIn == null) existingIn = new List<PriceBookCommission>();
                    addedList.ForEach(delegate(int fe)
                    {
                        // Matching is by ProductID only, and the first match is moved.
                        PriceBookCommission obj = existingNotIn.Find(f => f.ProductID == fe);
                        if (obj != null)
                        {
                            existingNotIn.Remove(obj);

                            if (obj.ObjectState == ObjectState.Deleted)
                            {
                                obj.ObjectState = ObjectState.Saved;
                            }
                            else
                            {
                                obj.ObjectState = ObjectState.New;
                            }

                            existingIn.Add(obj);
                        }
                    });

                    addRemovePriceBookProductsView.ProductsInPriceBookSearchList = existingIn;
                    addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = existingNotIn;

                    OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProduct);
                    OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Moves every product shown in the filtered not-in view list into the in list, not the
        /// whole not-in list, so only what passes the current filters is added. The view list is a
        /// separate instance from the search list, so removing from the search list while walking
        /// the view list does not disturb the loop. State changes match AddSelectedProducts.
        /// </summary>
        private void AddAllProducts()
        {
            try
            {
                var existingIn = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;
                var productsNotInPriceBookViewList = addRemovePriceBookProductsView.ProductsNotInPriceBookViewList;
                var existingNotIn = addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;

                if (existingNotIn != null && existingNotIn.Count > 0)
                {
                    if (existingIn == null) existingIn = new List<PriceBookCommission>();
                    // Items are looked up again in the search list by ProductID, so the object
                    // that moves is the one held in the search list.
                    productsNotInPriceBookViewList.ForEach(delegate(PriceBookCommission fe)
                    {
                        PriceBookCommission obj = existingNotIn.Find(f => f.ProductID == fe.ProductID);
                        if (obj != null)
                        {
                            existingNotIn.Remove(obj);

                            if (obj.ObjectState == ObjectState.Deleted)
                            {
                                obj.ObjectState = ObjectState.Saved;
                            }
                            else
                            {
                                obj.ObjectState = ObjectState.New;
                            }

                            existingIn.Add(obj);
                        }
                    });

                    addRemovePriceBookProductsView.ProductsInPriceBookSearchList = existingIn;
                    addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = existingNotIn;

                    OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProduct);
                    OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Moves every product shown in the filtered in view list to the not-in list, along with
        /// each of its combinations, which go from the in combination list to the not-in
        /// combination list. A product or combination marked New was added this session and not yet
        /// saved, so it goes back to Saved and nothing is sent for it. Anything else is marked
        /// Deleted, so Save sends the removal.
        /// </summary>
        private void RemoveAllProducts()
        {
            try
            {
                var existingIn = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;
                var productsInPriceBookViewList = addRemovePriceBookProductsView.ProductsInPriceBookViewList;
                var existingNotIn = addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;
                var combinationsIn = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                var combinationsNotIn = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;

                if (existingIn != null && existingIn.Count > 0)
                {
                    if (existingNotIn == null) existingNotIn = new List<PriceBookCommission>();
                    // ToList walks a copy, because the in view list can be the very instance of
                    // existingIn, from which items are removed inside the loop.
                    productsInPriceBookViewList.ToList().ForEach(delegate(PriceBookCommission fe)
                    {
                        var obj = existingIn.Find(f => f.ProductID == fe.ProductID);
                        if (obj != null)
                        {
                            existingIn.Remove(obj);

                            if (combinationsIn != null)
                            {
                                // The matching pairs are collected before RemoveAll, so that the
                                // same objects can be re-marked and appended to the not-in
                                // combination list.
                                var combinations = combinationsIn.FindAll(fa => fa.ProductID == obj.ProductID);
                                if (combinations != null)
                                {
                                    combinationsIn.RemoveAll(ra => ra.ProductID == obj.ProductID);
                                    combinations.ForEach(ecfe =>
                                    {
                                        if (ecfe.ObjectState == ObjectState.New)
                                        {
                                            ecfe.ObjectState = ObjectState.Saved;
                                        }
                                        else
                                        {
                                            ecfe.ObjectState = ObjectState.Deleted;
                                        }
                                    });

                                    if (combinationsNotIn != null)
                                    {
                                        combinationsNotIn.AddRange(combinations);
                                    }
                                    else
                                    {
                                        // When there was no not-in combination list, the removed
                                        // pairs become that list.
                                        combinationsNotIn = combinations;
                                    }
                                }
                            }

                            // Same New-to-Saved, otherwise Deleted, rule as for the combinations
                            // above.
                            if (obj.ObjectState == ObjectState.New)
                            {
                                obj.ObjectState = ObjectState.Saved;
                            }
                            else
                            {
                                obj.ObjectState = ObjectState.Deleted;
                            }

                            existingNotIn.Add(obj);
                        }
                    });

                    // The lists are written back through the view, including a not-in combination
                    // list that may have just been created.
                    addRemovePriceBookProductsView.ProductsInPriceBookSearchList = existingIn;
                    addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = existingNotIn;
                    addRemovePriceBookProductsView.CombinationsInPriceBookSearchList = combinationsIn;
                    addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = combinationsNotIn;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Makes the same moves and state changes as RemoveAllProducts, but only for the product
        /// IDs the view reports as removed. IDs not found in the in list are ignored. OnRemoveItems
        /// reruns the searches afterwards.
        /// </summary>
        private void RemoveSelectedProducts()
        {
            try
            {
                var removedList = addRemovePriceBookProductsView.RemovedProductList;
                if (removedList != null && removedList.Count > 0)
                {
                    var productsIn = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;
                    var productsNotIn = addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;
                    var combinationsIn = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                    var combinationsNotIn = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;

                    if (productsNotIn == null) productsNotIn = new List<PriceBookCommission>();
                    removedList.ForEach(delegate(int fe)
                    {
                        // Matching is by ProductID, and the first match is moved.
                        PriceBookCommission rem = productsIn.Find(f => f.ProductID == fe);
                        if (rem != null)
                        {
                            productsIn.Remove(rem);

                            if (combinationsIn != null)
                            {
                                var combinations = combinationsIn.FindAll(fa => fa.ProductID == rem.ProductID);
                                if (combinations != null)
                                {
                                    combinationsIn.RemoveAll(ra => ra.ProductID == rem.ProductID);
                                    combinations.ForEach(ecfe =>
                                    {
                                        if (ecfe.ObjectState == ObjectState.New)
                                        {
                                            ecfe.ObjectState = ObjectState.Saved;
                                        }
                                        else
                                        {
                                            ecfe.ObjectState = ObjectState.Deleted;
                                        }
                                    });

                                    if (combinationsNotIn != null)
                                    {
                                        combinationsNotIn.AddRange(combinations);
                                    }
                                    else
                                    {
                                        combinationsNotIn = combinations;
                                    }
                                }
                            }

                            // A product added this session and then removed ends as Saved, so Save
                            // sends neither an addition nor a removal for it.
                            if (rem.ObjectState == ObjectState.New)
                            {
                                rem.ObjectState = ObjectState.Saved;
                            }
                            else
                            {
                                rem.ObjectState = ObjectState.Deleted;
                            }

                            productsNotIn.Add(rem);
                        }
                    });

                    addRemovePriceBookProductsView.ProductsInPriceBookSearchList = productsIn;
                    addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList = productsNotIn;
                    addRemovePriceBookProductsView.CombinationsInPriceBookSearchList = combinationsIn;
                    addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = combinationsNotIn;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Adds one tariff–handset pair to the price book when its box is ticked. If the pair
        /// already shows in the in filter list nothing happens, so a repeated tick does not add it
        /// twice. Otherwise the pair moves from the not-in search and filter lists to the in search
        /// and filter lists. A pair with an unsaved deletion goes back to Saved and any other
        /// becomes New. The in filter list must already be set, as SearchHandsets does.
        /// </summary>
        private void TariffHandsetCheck(int handsetID, int tariffID)
        {
            try
            {
                var tariffCombinations = addRemovePriceBookProductsView.CombinationsInPriceBookFilterList.FindAll(fa => fa.ProductID == tariffID);
                if (tariffCombinations != null && tariffCombinations.Count > 0)
                {
                    PriceBookCommission obj = tariffCombinations.Find(f => f.HandsetProductID == handsetID);
                    if (obj != null) return;
                }

                // The pair is taken from the full not-in list, not the filtered one, so it is
                // found even if no current filter shows it.
                var CombinationsNotInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                if (CombinationsNotInPriceBookSearchList != null && CombinationsNotInPriceBookSearchList.Count > 0)
                {
                    PriceBookCommission item = CombinationsNotInPriceBookSearchList.Find(f => f.ProductID == tariffID && f.HandsetProductID == handsetID);
                    if (item != null)
                    {
                        CombinationsNotInPriceBookSearchList.Remove(item);
                        // Also removed from the not-in filter list by key, so the unticked grid no
                        // longer shows it.
                        addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList.RemoveAll(ra => ra.ProductID == item.ProductID && ra.HandsetProductID == item.HandsetProductID);

                        if (item.ObjectState == ObjectState.Deleted)
                        {
                            item.ObjectState = ObjectState.Saved;
                        }
                        else
                        {
                            item.ObjectState = ObjectState.New;
                        }

                        var combinationsInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                        var combinationsInPriceBookFilterList = addRemovePriceBookProductsView.CombinationsInPriceBookFilterList;

                        combinationsInPriceBookSearchList.Add(item);
                        combinationsInPriceBookFilterList.Add(item);

                        // Each changed list is written back through its view property.
                        addRemovePriceBookProductsView.CombinationsInPriceBookFilterList = combinationsInPriceBookFilterList;
                        addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = CombinationsNotInPriceBookSearchList;
                        addRemovePriceBookProductsView.CombinationsInPriceBookSearchList = combinationsInPriceBookSearchList;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Mirrors TariffHandsetCheck for an unticked box. It returns if the pair already shows in
        /// the not-in filter list; otherwise it moves the pair from the in search and filter lists
        /// to the not-in ones. A pair added this session (New) goes back to Saved; any other
        /// becomes Deleted, so Save sends the removal.
        /// </summary>
        private void TariffHandsetUnCheck(int handsetID, int tariffID)
        {
            try
            {
                var tariffCombinations = addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList.FindAll(fa => fa.ProductID == tariffID);
                if (tariffCombinations != null && tariffCombinations.Count > 0)
                {
                    PriceBookCommission obj = tariffCombinations.Find(f => f.HandsetProductID == handsetID);
                    if (obj != null) return;
                }

                var CombinationsInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                if (CombinationsInPriceBookSearchList != null && CombinationsInPriceBookSearchList.Count > 0)
                {
                    PriceBookCommission item = CombinationsInPriceBookSearchList.Find(f => f.ProductID == tariffID && f.HandsetProductID == handsetID);
                    if (item != null)
                    {
                        CombinationsInPriceBookSearchList.Remove(item);

                        var combinationsInPriceBookFilterList = addRemovePriceBookProductsView.CombinationsInPriceBookFilterList;
                        combinationsInPriceBookFilterList.RemoveAll(ra => ra.ProductID == item.ProductID && ra.HandsetProductID == item.HandsetProductID);
                        addRemovePriceBookProductsView.CombinationsInPriceBookFilterList = combinationsInPriceBookFilterList;

                        // Same rule as removing a product: New becomes Saved, anything else
                        // becomes Deleted.
                        if (item.ObjectState == ObjectState.New)
                        {
                            item.ObjectState = ObjectState.Saved;
                        }
                        else
                        {
                            item.ObjectState = ObjectState.Deleted;
                        }

                        var combinationsNotInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                        var combinationsNotInPriceBookFilterList = addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList;

                        combinationsNotInPriceBookSearchList.Add(item);
                        combinationsNotInPriceBookFilterList.Add(item);

                        addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList = combinationsNotInPriceBookFilterList;
                        addRemovePriceBookProductsView.CombinationsInPriceBookSearchList = CombinationsInPriceBookSearchList;
                        addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = combinationsNotInPriceBookSearchList;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gathers every pending change into one list and sends it to the model in a single call.
        /// New items from the in product and combination lists are additions; Deleted items from
        /// the not-in lists are removals. Each item is stamped with the logged-in employee and a
        /// reference that holds only the price book ID. After the call, all four lists are marked
        /// Saved, so a second save sends nothing. Returns true unless an exception is thrown.
        /// </summary>
        private bool Save()
        {
            try
            {
                var saveList = new List<PriceBookCommission>();

                // ProductsInPriceBookSearchList
                var productsInPriceBookSearchList = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;
                if (productsInPriceBookSearchList != null && productsInPriceBookSearchList.Count > 0)
                {
                    // Only New items are sent from the in list; Saved ones need no change.
                    var productsInPriceBookSearchListSave = productsInPriceBookSearchList.FindAll(fa => fa.ObjectState == ObjectState.New);
                    if (productsInPriceBookSearchListSave != null && productsInPriceBookSearchListSave.Count > 0)
                    {
                        productsInPriceBookSearchListSave.ForEach(fe =>
                            {
                                fe.CreatedUserID = cSession.LogedInEmployeeID;
                                // Only the ID is filled in on the price book reference.
                                fe.PriceBook = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = addRemovePriceBookProductsView.PriceBookID };
                                saveList.Add(fe);
                            });
                    }
                }

                // ProductsNotInPriceBookSearchList
                var productsNotInPriceBookSearchList = addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList;
                if (productsNotInPriceBookSearchList != null && productsNotInPriceBookSearchList.Count > 0)
                {
                    // Only items marked Deleted in the not-in list are sent, as removals.
                    var productsNotInPriceBookSearchListDeleted = productsNotInPriceBookSearchList.FindAll(fa => fa.ObjectState == ObjectState.Deleted);
                    if (productsNotInPriceBookSearchListDeleted != null && productsNotInPriceBookSearchListDeleted.Count > 0)
                    {
                        productsNotInPriceBookSearchListDeleted.ForEach(fe =>
                        {
                            fe.CreatedUserID = cSession.LogedInEmployeeID;
                            fe.PriceBook = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = addRemovePriceBookProductsView.PriceBookID };
                            saveList.Add(fe);
                        });
                    }
                }

                // CombinationsInPriceBookSearchList
                var CombinationsInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;
                if (CombinationsInPriceBookSearchList != null && CombinationsInPriceBookSearchList.Count > 0)
                {
                    // Pairs added by a tick or by GenerateAllCombinations are New here.
                    var CombinationsInPriceBookSearchListNew = CombinationsInPriceBookSearchList.FindAll(fa => fa.ObjectState == ObjectState.New);
                    if (CombinationsInPriceBookSearchListNew != null && CombinationsInPriceBookSearchListNew.Count > 0)
                    {
                        CombinationsInPriceBookSearchListNew.ForEach(fe =>
                        {
                            fe.CreatedUserID = cSession.LogedInEmployeeID;
                            fe.PriceBook = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = addRemovePriceBookProductsView.PriceBookID };
                            saveList.Add(fe);
                        });
                    }
                }

                // CombinationsNotInPriceBookSearchList
                var CombinationsNotInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                if (CombinationsNotInPriceBookSearchList != null && CombinationsNotInPriceBookSearchList.Count > 0)
                {
                    // Pairs removed by an untick or along with their product are Deleted here.
                    var CombinationsNotInPriceBookSearchListNew = CombinationsNotInPriceBookSearchList.FindAll(fa => fa.ObjectState == ObjectState.Deleted);
                    if (CombinationsNotInPriceBookSearchListNew != null && CombinationsNotInPriceBookSearchListNew.Count > 0)
                    {
                        CombinationsNotInPriceBookSearchListNew.ForEach(fe =>
                        {
                            fe.CreatedUserID = cSession.LogedInEmployeeID;
                            fe.PriceBook = new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = addRemovePriceBookProductsView.PriceBookID };
                            saveList.Add(fe);
                        });
                    }
                }

                if (saveList != null && saveList.Count > 0)
                {
                    // The states are reset only after this call returns. If it throws, the states
                    // stay as they were and the same changes can be sent again.
                    priceBookModel.PriceBookCommissionSave(saveList);
                    ResetSaveFlags(productsInPriceBookSearchList);
                    ResetSaveFlags(productsNotInPriceBookSearchList);
                    ResetSaveFlags(CombinationsInPriceBookSearchList);
                    ResetSaveFlags(CombinationsNotInPriceBookSearchList);
                }

                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Marks every item in the list Saved. A null list is skipped.
        /// </summary>
        private void ResetSaveFlags(List<PriceBookCommission> objectList)
        {
            try
            {
                if (objectList != null)
                {
                    objectList.ForEach(fe => { fe.ObjectState = ObjectState.Saved; });
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// For every product in the price book, moves all of its combinations from the not-in list
        /// to the in list, so the book holds every pair its products could have. States change as
        /// in TariffHandsetCheck: a pair with an unsaved deletion becomes Saved, and any other
        /// becomes New. The not-in filter list loses the same pairs. When anything moved, all three
        /// lists are written back to the view as new copies.
        /// </summary>
        private void GenerateAllCombinations()
        {
            try
            {
                var CombinationsNotInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList;
                var CombinationsNotInPriceBookFilterList = addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList;
                List<PriceBookCommission> addingCombinations = new List<PriceBookCommission>();

                var productsInPriceBookSearchList = addRemovePriceBookProductsView.ProductsInPriceBookSearchList;
                var CombinationsInPriceBookSearchList = addRemovePriceBookProductsView.CombinationsInPriceBookSearchList;

                if (productsInPriceBookSearchList != null && productsInPriceBookSearchList.Count > 0)
                {
                    productsInPriceBookSearchList.ForEach(delegate(PriceBookCommission fe)
                    {
                        // FindAll returns a copy, so removing its pairs from the source list
                        // inside the loop does not disturb that loop.
                        var combinationsInPriceBook = CombinationsNotInPriceBookSearchList == null ? null : CombinationsNotInPriceBookSearchList.FindAll(fa => fa.ProductID == fe.ProductID);

                        if (combinationsInPriceBook != null && combinationsInPriceBook.Count > 0)
                        {
                            combinationsInPriceBook.ForEach(fec =>
                            {
                                if (CombinationsNotInPriceBookSearchList != null && CombinationsNotInPriceBookSearchList.Count > 0)
                                    CombinationsNotInPriceBookSearchList.Remove(fec);

                                if (CombinationsNotInPriceBookFilterList != null && CombinationsNotInPriceBookFilterList.Count > 0)
                                    CombinationsNotInPriceBookFilterList.Remove(fec);

                                if (fec.ObjectState == ObjectState.Deleted)
                                {
                                    fec.ObjectState = ObjectState.Saved;
                                }
                                else
                                {
                                    fec.ObjectState = ObjectState.New;
                                }

                                // Collected first and appended to the in list after the loop.
                                addingCombinations.Add(fec);
                            });
                        }
                    });

                    if (addingCombinations != null && addingCombinations.Count > 0)
                    {
                        if (CombinationsNotInPriceBookSearchList != null)
                        {
                            addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = new List<PriceBookCommission>(CombinationsNotInPriceBookSearchList);
                        }
                        else
                        {
                            addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList = null;
                        }

                        if (CombinationsNotInPriceBookFilterList != null)
                        {
                            addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList = new List<PriceBookCommission>(CombinationsNotInPriceBookFilterList);
                        }
                        else
                        {
                            addRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList = null;
                        }

                        if (CombinationsInPriceBookSearchList != null)
                        {
                            // An existing in list is extended in place and then copied; a missing
                            // one is created from the moved pairs.
                            CombinationsInPriceBookSearchList.AddRange(addingCombinations);
                        }
                        else
                        {
                            CombinationsInPriceBookSearchList = new List<PriceBookCommission>(addingCombinations);
                        }

                        addRemovePriceBookProductsView.CombinationsInPriceBookSearchList = new List<PriceBookCommission>(CombinationsInPriceBookSearchList);
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Entry point when the screen opens. Lookups load first, because the dropdown builders
        /// resolve IDs through them; then the product lists load; then the dropdowns are built from
        /// those lists.
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
                LoadPriceBookProducts();
                LoadPriceBookProductSearchFilters();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Runs one of three searches chosen by the filter enum value; any other value does
        /// nothing. Before the in-book product search and the handset search, the full set of
        /// non-existing combinations, inactive ones included, is loaded once if the matching
        /// only-active filter is off. IsAllCombinationsLoaded on the view stops later calls from
        /// loading it again.
        /// </summary>
        public void OnSearch(int filterFunction)
        {
            try
            {
                if (filterFunction == (int)AddRemovePriceBookProductsFilterEnum.SearchInProduct)
                {
                    SearchWithinProductsNotIn();
                }
                else if (filterFunction == (int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination)
                {
                    // With the in-book only-active filter on, the active-only combinations are
                    // enough, so the full load is put off until the filter is cleared.
                    if (!addRemovePriceBookProductsView.IsProductsInIsOnlyActiveFiler && !addRemovePriceBookProductsView.IsAllCombinationsLoaded)
                    {
                        LoadNonExistingHandsetTariffCombinations(false);
                        addRemovePriceBookProductsView.IsAllCombinationsLoaded = true;
                    }

                    SearchWithinProductsIn();
                }
                else if (filterFunction == (int)AddRemovePriceBookProductsFilterEnum.SearchInHandset)
                {
                    if (!addRemovePriceBookProductsView.IsHandsetOnlyActiveFilter && !addRemovePriceBookProductsView.IsAllCombinationsLoaded)
                    {
                        LoadNonExistingHandsetTariffCombinations(false);
                        addRemovePriceBookProductsView.IsAllCombinationsLoaded = true;
                    }

                    // Runs both handset searches and then the per-product narrowing.
                    SearchHandsets();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads combination data only on first use, when both combination lists are still null.
        /// Existing combinations load first because the non-existing load subtracts them. That load
        /// keeps active items only, and then the handset dropdowns are built from both lists.
        /// </summary>
        public void OnCheckHandsetTariffCombinations()
        {
            try
            {
                if (addRemovePriceBookProductsView.CombinationsInPriceBookSearchList == null && addRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList == null)
                {
                    LoadExistingHandsetTariffCombinations();
                    LoadNonExistingHandsetTariffCombinations(true);
                    LoadPriceBookCombinationFilters();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Moves either all shown not-in products or only the selected ones into the book, then
        /// rebuilds the dropdowns from the changed lists and reruns both product searches.
        /// </summary>
        public void OnAddItems(bool bAddAll)
        {
            try
            {
                if (bAddAll)
                {
                    AddAllProducts();
                }
                else
                {
                    AddSelectedProducts();
                }

                LoadPriceBookProductSearchFilters();
                OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProduct);
                OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Moves products out of the book, and their combinations with them. The dropdowns and
        /// product searches are refreshed here because the remove methods do not rerun the searches
        /// themselves.
        /// </summary>
        public void OnRemoveItems(bool bRemoveAll)
        {
            try
            {
                if (bRemoveAll)
                {
                    RemoveAllProducts();
                }
                else
                {
                    RemoveSelectedProducts();
                }

                LoadPriceBookProductSearchFilters();
                OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProduct);
                OnSearch((int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Routes a tick or an untick in the combination grid to TariffHandsetCheck or
        /// TariffHandsetUnCheck. tariffID is compared with the pair's ProductID and handsetID with
        /// its HandsetProductID.
        /// </summary>
        public void OnTariffHandsetCheckUnCheck(int handsetID, int tariffID, bool isChecked)
        {
            try
            {
                if (isChecked)
                {
                    TariffHandsetCheck(handsetID, tariffID);
                }
                else
                {
                    TariffHandsetUnCheck(handsetID, tariffID);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Save returns true even when nothing was pending, so the success message also shows for
        /// an empty save.
        /// </summary>
        public void OnSave()
        {
            try
            {
                if (Save())
                {
                    addRemovePriceBookProductsView.ShowMessage = mCommon.TranslateText("Successfully Saved");
                }
                else
                {
                    addRemovePriceBookProductsView.ErrorMessage = mCommon.TranslateText("Error While Saving");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void OnGenerateAllCombinations()
        {
            try
            {
                GenerateAllCombinations();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Refreshes one category dropdown after a department choice, so it offers only categories
        /// that occur under the selected department. SearchInProduct picks the not-in products,
        /// SearchInProductCombination the in-book products, and SearchInHandset the existing
        /// combinations.
        /// </summary>
        public void LoadPriceBookProductCategoryFiltersByDepartment(int fillterCategory)
        {
            try
            {
                if (fillterCategory == (int)AddRemovePriceBookProductsFilterEnum.SearchInProduct)
                {
                    addRemovePriceBookProductsView.ProductNotInCategoryViewList = ProductCategoryListByDepartment(addRemovePriceBookProductsView.ProductsNotInPriceBookSearchList, false, fillterCategory);
                }
                else if (fillterCategory == (int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination)
                {
                    addRemovePriceBookProductsView.ProductInCategoryViewList = ProductCategoryListByDepartment(addRemovePriceBookProductsView.ProductsInPriceBookSearchList, false, fillterCategory);
                }
                else if (fillterCategory == (int)AddRemovePriceBookProductsFilterEnum.SearchInHandset)
                {
                    addRemovePriceBookProductsView.HandsetCategoryViewList = ProductCategoryListByDepartment(addRemovePriceBookProductsView.CombinationsInPriceBookSearchList, true, fillterCategory);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns Not Set plus the distinct categories of the items whose department matches the
        /// department filter for that enum value, ordered by name. A filter of 0 lets every item
        /// through. Unlike ProductCategoryList, a null list gives an empty result with no Not Set
        /// entry. Example: items in department 3 with categories 7 and 8, and in department 4 with
        /// category 9, give Not Set, 7 and 8 when the filter is 3.
        /// </summary>
        private List<ReferenceData> ProductCategoryListByDepartment(List<PriceBookCommission> SearchList, bool IsHandset, int fillterCategory)
        {
            List<ReferenceData> ViewList;

            try
            {
                List<ReferenceData> pdl = new List<ReferenceData>();
                if (SearchList != null)
                {
                    pdl.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceDataTypeEnum.NotSet });
                    IEnumerable<int> CategoryList = null;
                    if (fillterCategory == (int)AddRemovePriceBookProductsFilterEnum.SearchInProduct)
                    {
                        int ProductsNotInDepartmentIDFiler = addRemovePriceBookProductsView.ProductsNotInDepartmentIDFiler;
                        // The filter value is read from the view once into a local before the
                        // query runs.
                        CategoryList = (from p in SearchList.FindAll(fa => ProductsNotInDepartmentIDFiler == 0 || fa.ProductDepartmentID == ProductsNotInDepartmentIDFiler) select p.ProductCategoryID).Distinct();
                    }
                    else if (fillterCategory == (int)AddRemovePriceBookProductsFilterEnum.SearchInProductCombination)
                    {
                        int ProductsInDepartmentIDFiler = addRemovePriceBookProductsView.ProductsInDepartmentIDFiler;
                        CategoryList = (from p in SearchList.FindAll(fa => ProductsInDepartmentIDFiler == 0 || fa.ProductDepartmentID == ProductsInDepartmentIDFiler) select p.ProductCategoryID).Distinct();
                    }
                    else if (fillterCategory == (int)AddRemovePriceBookProductsFilterEnum.SearchInHandset)
                    {
                        int HandsetDepartmentIDFilter = addRemovePriceBookProductsView.HandsetDepartmentIDFilter;
                        // Handset items are matched on their handset department and yield their
                        // handset categories.
                        CategoryList = (from p in SearchList.FindAll(fa => HandsetDepartmentIDFilter == 0 || fa.HandsetDepartmentID == HandsetDepartmentIDFilter) select p.HandsetCategoryID).Distinct();
                    }

                    CategoryList.ToList().ForEach(fa =>
                    {
                        ReferenceData p = addRemovePriceBookProductsView.ProductCategoryLookUpList.Find(s => s.ID == fa);
                        if (p != null) pdl.Add(p);
                    });
                }

                ViewList = pdl.OrderBy(ob => ob.Name).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return ViewList;
        }
    }
}
