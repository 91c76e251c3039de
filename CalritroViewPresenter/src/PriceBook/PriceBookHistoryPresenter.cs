/*
 * Shows the activity history of one price book. On load it binds Member reference rows as the
 * view's employee lookup list. It then fetches activity entries for the view's PriceBookID and a
 * price book type, sorted oldest first by CreatedDate. The type defaults to Handset at both
 * OnFormLoad and LoadPriceBookHistory when no argument is passed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common;
using Calritro.View.Common.wsLoginAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.PriceBook;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

namespace Calritro.View.Presenter.PriceBook
{
    /// <summary>
    /// PriceBookHistoryPresenter
    /// </summary>
    public class PriceBookHistoryPresenter
    {
        #region Private variables

        private IPriceBookHistoryView priceBookHistoryView = null;
        private PriceBookModel priceBookModel = null;

        #endregion

        public PriceBookHistoryPresenter(IPriceBookHistoryView pPriceBookHistoryView)
        {
            priceBookModel = new PriceBookModel();

            priceBookHistoryView = pPriceBookHistoryView;
        }

        #region Private Methods

        /// <summary>
        /// BindLookups
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // Only Member rows are kept from the lookup, and they are given to the view as the
                // employee list.
                List<ReferenceData> referenceDataList = priceBookModel.HistoryViewLookUpList();

                List<ReferenceData> rList = null;
                rList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.Member).ToList();

                priceBookHistoryView.EmployeeLookUpList = rList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// OnFormLoad passes its own argument through, so the default here applies only to direct
        /// calls.
        /// </summary>
        private void LoadPriceBookHistory(int iPriceBookTypeID = (int)PriceBookType.Handset)
        {


            try
            {
                PriceBookHistorySearchParam SearchParam = new PriceBookHistorySearchParam() { PriceBookID = priceBookHistoryView.PriceBookID, PriceBookTypeID = iPriceBookTypeID };
                List<PriceBookActivity> PriceBookHistoryList = priceBookModel.PriceBookHistoryList(SearchParam);
                // When the model returns null, the view's history list is left as it was rather
                // than cleared.
                if (PriceBookHistoryList != null)
                    priceBookHistoryView.PriceBookHistoryList = PriceBookHistoryList.OrderBy(ob => ob.CreatedDate).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region FormLoadAndEvents

        public void OnFormLoad(int iPriceBookTypeID = (int)PriceBookType.Handset)
        {
            try
            {
                // Lookups are bound before history is loaded, and an exception in either step is
                // passed on to the caller.
                BindLookups();
                LoadPriceBookHistory(iPriceBookTypeID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
