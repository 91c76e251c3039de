/*
 * Loads price book categories from PriceBookCategoryModel into an IPriceBookCategorySetUpView and
 * saves edits back through the same model. OnLoad fills the view's PriceBookCategoryList. OnSave
 * first validates that full list, then sends only the view's ChangedPriceBookCategoryList to the
 * model. It reports the outcome through the view's ShowMessage, ValidationMessage or ErrorMessage.
 * The model and view are set once in the constructor and used by every method, and caught
 * exceptions are rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.PriceBook;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common;
using Calritro.View.Common.wsReference;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.Presenter.PriceBook
{
    public class PriceBookCategorySetUpPresenter
    {

        private IPriceBookCategorySetUpView priceBookCategorySetupView = null;

        private PriceBookCategoryModel priceBookCategoryModel = null;

         public PriceBookCategorySetUpPresenter(IPriceBookCategorySetUpView pPriceBookCategorySetUpView)
        {
            priceBookCategoryModel = new PriceBookCategoryModel();
            priceBookCategorySetupView = pPriceBookCategorySetUpView;
        }

        /// <summary>
        /// Returns the model's result for the changed rows. When the view reports no changes (a
        /// null or zero-item list), it returns a new empty list without calling the model, and
        /// OnSave treats that empty list as "No Data Saved".
        /// </summary>
        private List<PriceBookCategory> Save()
        {
            try
            {
                List<PriceBookCategory> changedPriceBookCategoryList = priceBookCategorySetupView.ChangedPriceBookCategoryList;
                if (changedPriceBookCategoryList != null && changedPriceBookCategoryList.Count > 0)
                {
                    return priceBookCategoryModel.PriceBookCategorySave(changedPriceBookCategoryList);
                }
                return new List<PriceBookCategory>();
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Takes the same steps as OnLoad: it fetches every category from the model and replaces
        /// the view's list with them.
        /// </summary>
        private void PriceBookCategoryList()
        {

            try
            {
                List<PriceBookCategory> priceBookCategoryList = priceBookCategoryModel.PriceBookCategoryList();

                priceBookCategorySetupView.PriceBookCategoryList = priceBookCategoryList;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Fails when any category has a null or empty name; a name made only of spaces passes. A
        /// null or empty list counts as valid here, because Validate rejects that case before
        /// calling this.
        /// </summary>
        private bool IsMandatoryProvided(List<PriceBookCategory> pbl)
        {
            if (pbl != null && pbl.Count > 0)
            {
                
                if((from pbco in pbl where pbco.PriceBookCategoryName== null || string.IsNullOrEmpty(pbco.PriceBookCategoryName) select pbco).Count() > 0)
                {
                    return false;
                }
            }
            return true;
        }
        private bool IsDuplicateAvailable(List<PriceBookCategory> pbl)
        {
            if (pbl != null && pbl.Count > 0)
            {
                // Grouping by the upper-cased name makes the comparison ignore case, and one group
                // per item means there are no duplicates. Example: "Food", "Drinks" and "FOOD"
                // form two groups for three items, so this returns true. Null names fall into the
                // empty-string group.
                var dupPriceBookCategory = from pbco in pbl group pbco by pbco.PriceBookCategoryName != null ? pbco.PriceBookCategoryName.ToUpper() : "";
                if (dupPriceBookCategory != null && dupPriceBookCategory.Count() == pbl.Count)
                    return false;
                else
                    return true;
            }
            return false;
        }
        private bool Validate(List<PriceBookCategory> validList)
        {


            // The checks run in order and stop at the first failure, which sets the view's
            // ErrorMessage. Because missing names are rejected before duplicates are checked,
            // IsDuplicateAvailable never sees a null name from here.
            if (validList == null || validList.Count < 1)
            {
                priceBookCategorySetupView.ErrorMessage = mCommon.TranslateText("No price book categories found to be saved", "");
                return false;
            }
            else if (!IsMandatoryProvided(validList))
            {
                priceBookCategorySetupView.ErrorMessage = mCommon.TranslateText("Invalid price book category name found", "");
                return false;
            }
            else if (IsDuplicateAvailable(validList))
            {
                priceBookCategorySetupView.ErrorMessage = mCommon.TranslateText("Duplicates found in price book categories", "");
                return false;
            }


            return true;
        }

        public bool OnSave()
        {
            try
            {

                // Validation covers the whole list shown in the view, while Save sends only the
                // changed rows. An unchanged row can therefore still block a save by sharing a
                // name with an edited one.
                List<PriceBookCategory> priceBookCategoryList = priceBookCategorySetupView.PriceBookCategoryList;
                if (Validate(priceBookCategoryList))
                {
                    List<PriceBookCategory> returnList = Save();
                    // Returns true both when rows came back and when nothing was saved. False
                    // means either validation failed or the model returned null, and in the null
                    // case ErrorMessage is set.
                    if (returnList != null && returnList.Count > 0)
                    {
                        priceBookCategorySetupView.ShowMessage = mCommon.TranslateText("Successfully Saved", "");
                        return true;
                    }
                    else if (returnList != null && returnList.Count == 0)
                    {
                        priceBookCategorySetupView.ValidationMessage = mCommon.TranslateText("No Data Saved", "");
                        return true;
                    }
                    else
                        priceBookCategorySetupView.ErrorMessage = mCommon.TranslateText("Save Failed", "");
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }

            return false;
        }

        public void OnLoad()
        {
            try
            {
                List<PriceBookCategory> priceBookCategoryList = priceBookCategoryModel.PriceBookCategoryList();

                priceBookCategorySetupView.PriceBookCategoryList = priceBookCategoryList;

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }



    }


}
