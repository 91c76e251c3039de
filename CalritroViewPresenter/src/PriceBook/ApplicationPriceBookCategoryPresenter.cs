/*
 * Runs the screen that moves applications from one price book category to another. On load it sets
 * default dates and binds the category and view mode lookups. On search it fetches current
 * assignments as of a chosen date. On save it validates the change option, asks the user to
 * confirm with a generated sentence, then rewrites every row in the view's
 * ApplicationPriceBookCategoryList to the target category and effective date. The confirmation
 * text reads FromPriceBookCategoryList, so OnFormLoad must have bound the lookups before OnSave is
 * called.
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
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;
using ChangeOption = Calritro.View.PriceBook.DealerPriceBookCategoryOption;

namespace Calritro.View.Presenter.PriceBook
{
    public class ApplicationPriceBookCategoryPresenter
    {
        private IApplicationPriceBookCategoryView appPriceBookCategoryView = null;
        private ApplicationPriceBookCategoryModel appPriceBookCategoryModel = null;

        public ApplicationPriceBookCategoryPresenter(IApplicationPriceBookCategoryView pApplicationPriceBookCategoryView)
        {
            appPriceBookCategoryModel = new ApplicationPriceBookCategoryModel();
            appPriceBookCategoryView = pApplicationPriceBookCategoryView;
        }

        #region Private Method

        /// <summary>
        /// To bind lookups
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // Uses LookUpList here, whereas the history screen uses HistoryLookUpList.
                List<ReferenceData> referenceDataList = appPriceBookCategoryModel.LookUpList();

                List<ReferenceData> rList = null;
                rList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.PriceBookCategory).ToList();

                // The To list is copied before the '<<Not Set>>' entry is inserted. As a result,
                // only the From list offers the ID 0 placeholder, at its top.
                appPriceBookCategoryView.ToPriceBookCategoryList = new List<ReferenceData>(rList);
                rList.Insert(0, new ReferenceData() { ID = 0, Name = mCommon.TranslateText("<<Not Set>>"), DataType = (int)ReferenceType.PriceBookCategory });
                appPriceBookCategoryView.FromPriceBookCategoryList = new List<ReferenceData>(rList);

                // The labels are keyed by the strings "0", "1" and "2". ListDealerPriceBook
                // compares ConfigurationTypeID against ViewConfiguration values and treats
                // anything other than Latest and SpecifiedDate as today.
                Dictionary<string, string> configurationList = new Dictionary<string, string>();
                configurationList["0"] = mCommon.TranslateText("Today");
                configurationList["1"] = mCommon.TranslateText("Latest");
                configurationList["2"] = mCommon.TranslateText("Specified Date");
                appPriceBookCategoryView.ViewConfigurationList = configurationList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void Initialize()
        {
            try
            {
                // The default effective date is the first day of the next month. Any day in March
                // gives 1 April, and in December AddMonths rolls over to 1 January of the
                // following year.
                appPriceBookCategoryView.EffectiveDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1).AddMonths(1);
                // The specified-date picker starts at today, which matches what the default Today
                // mode searches with.
                appPriceBookCategoryView.ConfigurationDate = DateTime.Today;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void ListDealerPriceBook()
        {
            try
            {
                // Any configuration other than Latest or SpecifiedDate, including an unset one,
                // searches as of today. Latest is sent as DateTime.MaxValue.
                DateTime effectiveDate = DateTime.Today;
                if (appPriceBookCategoryView.ConfigurationTypeID == (int)ViewConfiguration.Latest)
                {
                    effectiveDate = DateTime.MaxValue;
                }
                else if (appPriceBookCategoryView.ConfigurationTypeID == (int)ViewConfiguration.SpecifiedDate)
                {
                    effectiveDate = appPriceBookCategoryView.ConfigurationDate;
                }

                // Unlike the history screen, no ApplicationID is given, so only the effective date
                // narrows the search.
                ApplicationPriceBookCategorySearchParam SearchParam = new ApplicationPriceBookCategorySearchParam() { EffectiveDate = effectiveDate };
                appPriceBookCategoryView.ApplicationPriceBookCategoryList = appPriceBookCategoryModel.ApplicationPriceBookCategoryList(SearchParam);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private bool Save(List<ApplicationPriceBookCategory> saveList)
        {
            try
            {
                // A null or empty list does nothing and reports success, although OnSave rejects
                // that case before it gets here.
                if (saveList != null && saveList.Count > 0)
                {
                    // Every row is overwritten in place with the target category and effective
                    // date. The view's own row objects are therefore changed even if the model
                    // save then fails.
                    saveList.ForEach(s =>
                    {
                        s.PriceBookCategoryID = appPriceBookCategoryView.ApplyCategoryID;
                        s.EffectiveDate = appPriceBookCategoryView.EffectiveDate;
                    });
                    List<ApplicationPriceBookCategory> resultList = appPriceBookCategoryModel.PriceBookCategorySave(saveList);

                    // Only a null result from the model means failure.
                    if (resultList == null)
                    {
                        return false;
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// To save confirmation
        /// </summary>
        /// <returns></returns>
        private string SaveConfirmation()
        {
            string msg = string.Empty;
            string applyTo = string.Empty;
            string applyToCategory = string.Empty;

            // The 'all applications in given category' option with BelongToCategoryID 0, the
            // '<<Not Set>>' entry, is worded the same as the 'all applications' option.
            if (appPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangeOption.AllApplications || (appPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangeOption.AllApplicationsInGivenCategory && appPriceBookCategoryView.BelongToCategoryID == 0))
            {
                applyTo = mCommon.TranslateText("all applications ");
            }
            else if (appPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangeOption.AllApplicationsInGivenCategory)
            {
                string allApplications = mCommon.TranslateText("all applications belong to");
                string space = " ";
                // When the category ID is not found in the From list, the name is left empty. The
                // text then reads 'all applications belong to ' with no category after it.
                string belongToCategoryName = (appPriceBookCategoryView.FromPriceBookCategoryList.Find(s => s.ID == appPriceBookCategoryView.BelongToCategoryID) == null) ? string.Empty : appPriceBookCategoryView.FromPriceBookCategoryList.Find(s => s.ID == appPriceBookCategoryView.BelongToCategoryID).Name.ToUpper() + " " + mCommon.TranslateText("category");
                applyTo = allApplications + space + belongToCategoryName;
            }
            else
            {
                applyTo = mCommon.TranslateText("selected applications");
            }

            // The target name is also looked up in the From list, which holds every To entry plus
            // '<<Not Set>>'.
            applyToCategory = (appPriceBookCategoryView.FromPriceBookCategoryList.Find(s => s.ID == appPriceBookCategoryView.ApplyCategoryID) == null) ? string.Empty : appPriceBookCategoryView.FromPriceBookCategoryList.Find(s => s.ID == appPriceBookCategoryView.ApplyCategoryID).Name.ToUpper() + " " + mCommon.TranslateText("category");

            // For example, selected applications moved to a category named Gold give 'Do you want
            // to update selected applications to GOLD category in effect from' followed by the
            // date as two-digit day, abbreviated month and four-digit year, then '?'.
            msg = mCommon.TranslateText("Do you want to update") + " " + applyTo + " " + mCommon.TranslateText("to") + " " + applyToCategory + " " + mCommon.TranslateText("in effect from") + " " + string.Format("{0:dd/MMM/yyyy}", appPriceBookCategoryView.EffectiveDate) + "?";

            return msg;
        }

        /// <summary>
        /// Validate
        /// </summary>
        /// <returns></returns>
        private bool Validate()
        {
            try
            {
                // Only the None change option is rejected here, and the chosen categories and
                // dates are not checked.
                if (appPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangeOption.None)
                {
                    appPriceBookCategoryView.ValidationMessage = mCommon.TranslateText("Please select valid price book category change option");
                    return false;
                }

                return true;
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
                Initialize();
                BindLookups();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// On Search event
        /// </summary>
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

        /// <summary>
        /// For save event
        /// </summary>
        /// <returns></returns>
        public bool OnSave()
        {
            try
            {
                if (Validate())
                {
                    // The user sees the confirmation sentence before any row is changed, and
                    // declining returns false without setting a message.
                    if (appPriceBookCategoryView.Confirm(SaveConfirmation()))
                    {
                        // Saves whatever rows the view currently holds, and a missing or empty
                        // list gets 'No Data Saved' as a validation message.
                        List<ApplicationPriceBookCategory> dealerList = appPriceBookCategoryView.ApplicationPriceBookCategoryList;
                        if (dealerList != null && dealerList.Count > 0)
                        {
                            if (Save(dealerList))
                            {
                                appPriceBookCategoryView.ShowMessage = mCommon.TranslateText("Successfully Saved");
                                return true;
                            }
                            else
                            {
                                appPriceBookCategoryView.ErrorMessage = mCommon.TranslateText("Save Failed");
                            }
                        }
                        else
                        {
                            appPriceBookCategoryView.ValidationMessage = mCommon.TranslateText("No Data Saved");
                            return false;
                        }
                    }
                }

                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
