/*
 * Prepares the choices for a price book copy dialog. One lookup call is split into a price book
 * category list and a commission rule list, and each is sorted by ID before it is handed to the
 * view. The commission list drops the rule whose ID equals CommissionRule.Value and gains a '<<Not
 * Set>>' entry with ID 0. Because the sort is stable and the placeholder is inserted first, it
 * stays ahead of any other rule with ID 0 and behind only rules with negative IDs.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Model;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsSaleAPI;
using Calritro.View.Common.wsStockAPI;
using Calritro.View.Common;
using Calritro.View.Model.Sale;
using wsSharedAPI = Calritro.View.Common.wsSharedAPI;
using Calritro.View.Model.UI;
using Calritro.View.Model.Stock;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Model.PriceBook;
using Calritro.View.PriceBook;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

namespace Calritro.View.Presenter
{
    public class PriceBookCopyOptionsPresenter
    {
        #region Private variables

        private IPriceBookCopyOptionsView priceBookCopyOptionsView = null;
        private PriceBookModel priceBookModel = null;

        #endregion

        public PriceBookCopyOptionsPresenter(IPriceBookCopyOptionsView pPriceBookCopyOptionsView)
        {
            priceBookModel = new PriceBookModel();

            priceBookCopyOptionsView = pPriceBookCopyOptionsView;
        }


        #region Private Methods

        /// <summary>
        /// BindLookups
        /// </summary>
        private void BindLookups()
        {
            try
            {
                List<ReferenceData> referenceDataList = priceBookModel.PriceBookCopyOptionsLookUpList();

                //Price Book Category
                List<ReferenceData> rList = null;
                // Only PriceBookCategory rows are kept, and they are bound in ascending ID order.
                rList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.PriceBookCategory).ToList();
                if (rList == null) rList = new List<ReferenceData>();
                priceBookCopyOptionsView.PriceBookCategoryList = rList.OrderBy(s => s.ID).ToList();

                //Commission Rule List
                rList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.CommissionRule).ToList();
                if (rList == null) rList = new List<ReferenceData>();

                //Find and remove 'Value' commission, becuase there is no Value type of commission for Prepaid Handset
                ReferenceData referenceData = rList.Find(s => s.ID == (int)CommissionRule.Value);
                // Find returns only the first match, so Remove drops just that one entry.
                if (referenceData != null)
                {
                    rList.Remove(referenceData);
                }

                // The placeholder is inserted before sorting, so its position after OrderBy
                // depends only on ID 0 and insertion order.
                rList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceType.CommissionRule });
                priceBookCopyOptionsView.CommissionRuleList = rList.OrderBy(s => s.ID).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        #endregion

        #region FormLoadAndEvents

        public void OnFormLoad()
        {
            try
            {
                // Binding the lookups is the only work done on load, and any exception is passed
                // on to the caller.
                BindLookups();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
