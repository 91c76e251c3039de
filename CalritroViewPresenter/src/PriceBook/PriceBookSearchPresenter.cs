/*
 * Fills the price book search screen's category and network lookups on load. On each search it
 * sends the view's filter values to the model and shows the matching price books together with a
 * record count. Every search goes back to the model rather than filtering a cached list, so
 * OnSearch depends only on the filters the view holds at that moment, not on earlier results.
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
    public class PriceBookSearchPresenter
    {
        IPriceBookSearchView priceBookSearchView = null;
        PriceBookModel priceBookModel = null;

        public PriceBookSearchPresenter(IPriceBookSearchView pPriceBookSearchView)
        {
            priceBookSearchView = pPriceBookSearchView;
            priceBookModel = new PriceBookModel();
        }
        #region Method

        private void BindLookups()
        {
            try
            {
                List<ReferenceData> lReferenceDataList = priceBookModel.SearchViewLookUpList();
                List<ReferenceData> lFilteredReferenceDataList = null;

                // Categories are the DataType 81 entries and networks are the DataType 48 entries.
                // Each list gets a "<<Not Set>>" entry with ID 0 at the front.
                lFilteredReferenceDataList = lReferenceDataList.Where(p => p.DataType == 81).ToList();
                lFilteredReferenceDataList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 81 });
                // The category list is not re-sorted, so after Not Set it keeps the order the
                // model returned.
                priceBookSearchView.PriceBookCategoryList = lFilteredReferenceDataList;

                lFilteredReferenceDataList = lReferenceDataList.Where(p => p.DataType == 48).ToList();
                if (lFilteredReferenceDataList == null)
                    lFilteredReferenceDataList = new List<ReferenceData>();

                lFilteredReferenceDataList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 48 });
                // Networks are sorted by ID. Not Set (ID 0) stays first only while no network ID
                // is negative, and OrderBy is stable, so equal IDs keep their order.
                priceBookSearchView.NetworkList = lFilteredReferenceDataList.OrderBy(s => s.ID).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Copies every filter from the view into one search parameter. The model returns the
        /// matching price books and, through the out argument, a record count, which the view
        /// receives before the list.
        /// </summary>
        private void ListDealerPriceBook()
        {
            int lActualRecordCount = 0;
            try
            {
                PriceBookSearchParam lPriceBookSearchParam = new PriceBookSearchParam()
                {
                    PriceBookCategoryID = priceBookSearchView.PriceBookCategoryID,
                    PriceBookName = priceBookSearchView.PriceBookName,
                    EffectiveFrom = priceBookSearchView.EffectiveFrom,
                    IsOnlyActive = priceBookSearchView.IsOnlyActive,
                    PriceBookTypeID = priceBookSearchView.PriceBookTypeID,
                    NetworkID = priceBookSearchView.NetworkID,
                    IsEffectiveFrom = priceBookSearchView.IsEffectiveFrom,
                    IsShowAll = priceBookSearchView.IsShowAll
                };

                List<Calritro.View.Common.wsPriceBookAPI.PriceBook> lPriceBookList = priceBookModel.PriceBookList(lPriceBookSearchParam, out lActualRecordCount);
                priceBookSearchView.ActualRecordCount = lActualRecordCount;
                priceBookSearchView.PriceBookList = lPriceBookList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }      

        #endregion
        #region Event Method

        /// <summary>
        /// Only the lookups are bound on load; no price books are listed until OnSearch is called.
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

        public void OnSearch()
        {
            try
            {
                ListDealerPriceBook();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

    }
}
