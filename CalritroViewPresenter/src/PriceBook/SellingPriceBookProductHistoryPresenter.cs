/*
 * Shows a product's selling price book history in one of two modes, chosen on both load and search
 * by comparing the view's CalritroOwner with "frmProductSetup". In that mode, load asks the model
 * for category-wise rows effective now, and a search either reuses those rows or queries the model
 * again with the chosen date and category. Otherwise, load fetches the existing rows for the
 * product once, and a search filters that cached list in memory by effective date and category.
 * Loaded rows go to SellingPriceBookStructureLookUpList and search results to
 * SellingPriceBookStructureViewList, so load must run before search.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI ;
using Calritro.View.Common.wsDealerSalesAPI  ;
using Calritro.View.PriceBook;
using Calritro.View.Model.PriceBook;

namespace Calritro.View.Presenter.PriceBook
{
    public class SellingPriceBookProductHistoryPresenter
    {
         ISellingPriceBookProductHistoryView productHistoryView = null;
         SellingPriceBookModel sellingPriceBookModel = null;

        public SellingPriceBookProductHistoryPresenter(ISellingPriceBookProductHistoryView pHistoryView)
        {
            productHistoryView = pHistoryView;
            sellingPriceBookModel = new SellingPriceBookModel();
        }
        #region Method

        private void BindLookups() {
            try {

                List<ReferenceData> lReferenceDataList = sellingPriceBookModel.SearchViewLookUpList();
                List<ReferenceData> lFilteredReferenceDataList = null;

                // The category list is sorted by ID after the Not Set entry with ID 0 is added, so
                // Not Set stays first only while no category ID is negative.
                lFilteredReferenceDataList = lReferenceDataList.Where(p => p.DataType == 81).ToList();
                lFilteredReferenceDataList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 81 });
                List<ReferenceData> lPriceBookCategoryReferenceDataList = lFilteredReferenceDataList.OrderBy(s => s.ID).ToList();
                productHistoryView.PriceBookCategoryList = lPriceBookCategoryReferenceDataList;
            } catch (Exception ex) {
                throw ex;
            }
        }

        private void ListDealerPriceBook() {
            try {

                DateTime lEffectiveDate = DateTime.MinValue; 
                // Only ProductID and IsExisting are set here, with no date or category, and the
                // whole result is cached in the lookup list for Search to filter.
                PriceBookSelectParam lPriceBookSelectParam = new PriceBookSelectParam()
                    { ProductID = productHistoryView.ProductID, IsExisting = true };

                //Existing price pook
                List<SellingPriceBookStructure> lSellingPriceBookList = sellingPriceBookModel.PriceBookProductList(lPriceBookSelectParam);

                if (lSellingPriceBookList != null) {
                    productHistoryView.SellingPriceBookStructureLookUpList = lSellingPriceBookList;
                } else {
                    productHistoryView.SellingPriceBookStructureLookUpList = null;
                }
            } catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Works only on the cached rows, first by effective date and then by category. With
        /// category 0, the date-filtered list is shown as is; with category 5, only rows whose
        /// PriceBookCategoryID is 5 remain. A null cached list gives a null view list in both
        /// branches.
        /// </summary>
        private void Search() {
            try {
                int lCategoryID = productHistoryView.PriceBookCategoryID;
                DateTime lEffectiveDate = productHistoryView.EffectiveDate;
                List<SellingPriceBookStructure> lSellingPriceBookStructureList = productHistoryView.SellingPriceBookStructureLookUpList;

                // DateTime.MinValue means no date filter; otherwise rows whose
                // PriceBookEffectiveDate is on or after the chosen date, time included, are kept.
                if (lSellingPriceBookStructureList != null && lEffectiveDate > DateTime.MinValue) {
                    lSellingPriceBookStructureList = lSellingPriceBookStructureList.FindAll(
                    fa => fa.PriceBookEffectiveDate >= lEffectiveDate);
                }

                if (lCategoryID == 0) {
                    productHistoryView.SellingPriceBookStructureViewList = lSellingPriceBookStructureList;
                } else {
                    if (lSellingPriceBookStructureList != null) {
                        productHistoryView.SellingPriceBookStructureViewList = lSellingPriceBookStructureList.FindAll(
                                    fa => fa.PriceBookCategoryID == lCategoryID);
                    } else {
                        productHistoryView.SellingPriceBookStructureViewList = null;
                    }                                
                }
            } catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Asks for category-wise existing rows for the product, effective at DateTime.Now, without
        /// assigning a category, and caches them. SearchByProductCategory shows this cache again
        /// when a search matches these defaults.
        /// </summary>
        private void ListDealerPriceBookByProductCategory() {
            try {
                PriceBookSelectParam lPriceBookSelectParam = new PriceBookSelectParam()
                {
                    ProductID = productHistoryView.ProductID, 
                    IsExisting = true,
                    PriceBookEffectiveDate = DateTime.Now,
                    IsCategoryWise =  true
                };

                List<SellingPriceBookStructure> lSellingPriceBookList = sellingPriceBookModel.PriceBookProductList(lPriceBookSelectParam);
                if (lSellingPriceBookList != null) {
                    productHistoryView.SellingPriceBookStructureLookUpList = lSellingPriceBookList;
                } else {
                    productHistoryView.SellingPriceBookStructureLookUpList = null;
                }
            } catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Reuses the cached rows only when the chosen date equals today's date and the category is
        /// 0. Any other date or category triggers a new model call with those values, and its
        /// result replaces the view list but not the cache. The test compares with
        /// DateTime.Now.Date, so a chosen date that carries a time part never matches and always
        /// queries the model.
        /// </summary>
        private void SearchByProductCategory() {
            try {

                List<SellingPriceBookStructure> lSellingPriceBookStructureList = productHistoryView.SellingPriceBookStructureLookUpList;

                // Unlike the load, this parameter does not set IsExisting; it carries the view's
                // date and category.
                PriceBookSelectParam lPriceBookSelectParam = new PriceBookSelectParam()
                {
                    ProductID = productHistoryView.ProductID, 
                    PriceBookEffectiveDate = productHistoryView.EffectiveDate,
                    PriceBookCategoryID = productHistoryView.PriceBookCategoryID,
                    IsCategoryWise =true
                };

                if (productHistoryView.EffectiveDate == System.DateTime.Now.Date && productHistoryView.PriceBookCategoryID == 0) {
                    productHistoryView.SellingPriceBookStructureViewList = lSellingPriceBookStructureList;
                } else {
                    List<SellingPriceBookStructure> lSellingPriceBookList = sellingPriceBookModel.PriceBookProductList(lPriceBookSelectParam);
                    if (lSellingPriceBookList != null) {
                        productHistoryView.SellingPriceBookStructureViewList = lSellingPriceBookList;
                    } else {
                        productHistoryView.SellingPriceBookStructureViewList = null;
                    }
                }
            } catch (Exception ex) {
                throw ex;
            }
        }
        #endregion
        
        #region Event Method

        /// <summary>
        /// The lookups are bound in both modes. The owner test is an exact, case-sensitive string
        /// comparison, so any other value, null included, takes the existing-price-book path.
        /// </summary>
        public void OnFormLoad() {
            try {
                BindLookups();
                if (productHistoryView.CalritroOwner == "frmProductSetup") {
                    ListDealerPriceBookByProductCategory();
                } else {
                    ListDealerPriceBook();
                }
            } catch (Exception ex) {
                throw ex;
            }
        }

        public void OnSearch() {
            try {
                // Uses the same owner test as OnFormLoad, so each search pairs with the loading
                // method that filled the cache. If CalritroOwner changes between the two calls,
                // the search works on rows loaded by the other mode.
                if (productHistoryView.CalritroOwner == "frmProductSetup") {
                    SearchByProductCategory();
                } else {
                    Search();
                }
            } catch (Exception ex) {
                throw ex;
            }
        }
        #endregion

    
    }
}
