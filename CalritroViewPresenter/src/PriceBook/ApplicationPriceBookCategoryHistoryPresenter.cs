/*
 * Loads the read-only history of price book category assignments for one application. On form load
 * it binds the category lookup from the history variant of the lookup call, then fetches the
 * category records for the view's ApplicationID. Both steps write straight into view properties,
 * and an exception in either step is passed on to the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using wsUA = Calritro.View.Common.wsUserAccessAPI;
using wsPayrollAPI = Calritro.View.Common.wsPayrollAPI;
using Calritro.View.Model;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common;
using Calritro.View.PriceBook;
using Calritro.View.Model.UI;
using System.Data;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

namespace Calritro.View.Presenter.PriceBook
{
    public class ApplicationPriceBookCategoryHistoryPresenter
    {
        private IApplicationPriceBookCategoryHistoryView appPriceBookCategoryHistoryView = null;
        private ApplicationPriceBookCategoryModel appPriceBookCategoryModel = null;
        private DataTable dt = null;

        public ApplicationPriceBookCategoryHistoryPresenter(IApplicationPriceBookCategoryHistoryView pApplicationPriceBookCategoryHistoryView)
        {
            appPriceBookCategoryModel = new ApplicationPriceBookCategoryModel();
            appPriceBookCategoryHistoryView = pApplicationPriceBookCategoryHistoryView;
        }

        #region Private Method

        /// <summary>
        /// To bind lookups
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // Uses HistoryLookUpList rather than the LookUpList used by the change screen, and
                // keeps only the PriceBookCategory rows.
                List<ReferenceData> referenceDataList = appPriceBookCategoryModel.HistoryLookUpList();
                appPriceBookCategoryHistoryView.PriceBookCategoryList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.PriceBookCategory).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void ListApplicationPriceBook()
        {
            try
            {
                // DateTime.MinValue is sent as the effective date together with the application
                // ID. The change screen's search sends Today, MaxValue or a chosen date instead.
                DateTime effectiveDate = DateTime.MinValue;
                ApplicationPriceBookCategorySearchParam SearchParam = new ApplicationPriceBookCategorySearchParam() { ApplicationID = appPriceBookCategoryHistoryView.ApplicationID, EffectiveDate = effectiveDate };
                appPriceBookCategoryHistoryView.ApplicationPriceBookCategoryList = appPriceBookCategoryModel.ApplicationPriceBookCategoryList(SearchParam);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region FormLoadAndEvent

        /// <summary>
        /// On form load
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                // Lookups are bound first and the history rows second, so the category list is on
                // the view by the time the rows are set.
                BindLookups();
                ListApplicationPriceBook();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
