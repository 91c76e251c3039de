/*
 * Loads a product's price book commission records once and keeps the full result in the view's
 * search list, while a filtered copy goes to the view list. OnFormLoad must run before OnSearch.
 * It fills the category lookup, loads the records for the view's ProductID, and builds the
 * commission element choices from those records, which CommissionElementList reads back from the
 * view. OnSearch then narrows the stored search list in memory by category, effective date and
 * element name, without calling the model again.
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
    public class PriceBookCommissionHistoryPresenter
    {
        IPriceBookCommissionHistoryView priceBookCommissionHistoryView = null;
        PriceBookModel priceBookModel = null;

        public PriceBookCommissionHistoryPresenter(IPriceBookCommissionHistoryView pPriceBookCommissionHistoryView) {
            priceBookCommissionHistoryView = pPriceBookCommissionHistoryView;
            priceBookModel = new PriceBookModel();
        }

        #region Method

        private void BindLookups() {
            try {
                
                List<ReferenceData> lReferenceDataList = priceBookModel.SearchViewLookUpList();
                List<ReferenceData> lFilteredReferenceDataList = null;

                // Keeps only reference entries whose DataType is 81, then puts a "<<Not Set>>"
                // entry with ID 0 at the front. A category filter of 0 means no category filter in
                // Search, because it filters only when the ID is above 0.
                lFilteredReferenceDataList = lReferenceDataList.Where(p => p.DataType == 81).ToList();
                lFilteredReferenceDataList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 81 });
                priceBookCommissionHistoryView.PriceBookCategoryLookUpList = lFilteredReferenceDataList;
            } catch (Exception ex) {
                throw ex;
            }
        }

        private void LoadPriceBookCommissionHistory() {
            try {
                PriceBookCommissionSearchParam lPriceBookCommissionSearchParam = new PriceBookCommissionSearchParam() { 
                    ProductID = priceBookCommissionHistoryView.ProductID };

                List<PriceBookCommission> lPriceBookCommissionList = priceBookModel.PriceBookCommissionList(lPriceBookCommissionSearchParam);

                // The same list goes to both properties: Search always filters from the search
                // list, and the view list starts out unfiltered.
                priceBookCommissionHistoryView.PriceBookCommissionSearchList = lPriceBookCommissionList;
                priceBookCommissionHistoryView.PriceBookCommissionViewList = lPriceBookCommissionList;
                // This must follow the assignment to PriceBookCommissionSearchList, because
                // CommissionElementList reads element names back from that view property; called
                // earlier, it would not see the records just loaded.
                priceBookCommissionHistoryView.PriceBookCommissionElementList = CommissionElementList();
            } catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Builds the element name choices: a "&lt;&lt;Not Set&gt;&gt;" entry first, then one entry
        /// per distinct PriceBookCommissionElementName in the search list. Every entry has ID 0, so
        /// the entries differ only by Name. Distinct compares case-sensitively and keeps a null
        /// name as its own entry. For names "Base", "Base", "Bonus" the result is Not Set, Base,
        /// Bonus.
        /// </summary>
        private List<ReferenceData> CommissionElementList() {

            List<ReferenceData> lMatConfigList;

            try {

                List<string> CommissionElementStringList;
                lMatConfigList = new List<ReferenceData>();

                lMatConfigList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), 
                    DataType = 0});

                // With a null search list, the result holds only the Not Set entry.
                if (priceBookCommissionHistoryView.PriceBookCommissionSearchList != null) {
                    CommissionElementStringList = priceBookCommissionHistoryView.PriceBookCommissionSearchList.Select(s => s.PriceBookCommissionElementName).Distinct().ToList();
                    CommissionElementStringList.ForEach(f => lMatConfigList.Add(new ReferenceData() { ID = 0, Name = f }));
                }
            } catch (Exception ex) {
                throw ex;
            }

            return lMatConfigList;
        }

        /// <summary>
        /// Applies the filters one after another, each narrowing the previous result, and writes
        /// only the final list to the view list. FindAll returns new lists, so the stored search
        /// list stays whole for the next search. If the search list is null, the view list is left
        /// as it was.
        /// </summary>
        private void Search() {

            List<PriceBookCommission> lPriceBookCommissionList;

            try {

                lPriceBookCommissionList = priceBookCommissionHistoryView.PriceBookCommissionSearchList;

                if (lPriceBookCommissionList != null) {
                    if (priceBookCommissionHistoryView.FilterPriceBookCategoryID > 0) {
                        lPriceBookCommissionList = lPriceBookCommissionList.FindAll(
                            fa => fa.PriceBookCategoryID == priceBookCommissionHistoryView.FilterPriceBookCategoryID);
                    }

                    // DateTime.MinValue means no date was chosen. Otherwise, rows with an
                    // EffectiveDate on or after the filter date are kept, and the time part counts
                    // in the comparison.
                    if (priceBookCommissionHistoryView.FilterEffectiveDate > DateTime.MinValue) {
                        lPriceBookCommissionList = lPriceBookCommissionList.FindAll(
                        fa => fa.EffectiveDate >= priceBookCommissionHistoryView.FilterEffectiveDate);
                    }

                    // The element filter is skipped when the name is empty or equals the
                    // translated Not Set text. Otherwise names are compared after trimming and
                    // upper-casing, so " base" matches "BASE", and rows with a null element name
                    // are dropped. The filter name must not be null, since Equals is called on it.
                    if (!(priceBookCommissionHistoryView.FilterCommissionElementName.Equals(string.Empty)) &&
                        !(priceBookCommissionHistoryView.FilterCommissionElementName.Equals(mCommon.TranslateText("<<Not Set>>", "")))) {
                        lPriceBookCommissionList = lPriceBookCommissionList.FindAll(
                            fa => fa.PriceBookCommissionElementName != null && fa.PriceBookCommissionElementName.Trim().ToUpper().Equals(priceBookCommissionHistoryView.FilterCommissionElementName.Trim().ToUpper()));
                    }

                    priceBookCommissionHistoryView.PriceBookCommissionViewList = lPriceBookCommissionList;
                }
            } catch (Exception ex) {
                throw ex;
            }
        }

      
        #endregion

        #region Event Method

        /// <summary>
        /// The lookups are bound before the history is loaded, and loading fills the search list
        /// that OnSearch later filters.
        /// </summary>
        public void OnFormLoad() {
            try {
                BindLookups();
                LoadPriceBookCommissionHistory();

            } catch (Exception ex) {
                throw ex;
            }
        }

        public void OnSearch() {
            try {
                Search();
            } catch (Exception ex) {
                throw ex;
            }
        }
        #endregion


    }
}
