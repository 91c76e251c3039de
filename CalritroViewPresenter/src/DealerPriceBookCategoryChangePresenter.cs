/*
 * Drives a form that records a dealer's price book category change. On load it fills the network
 * and category dropdowns from a single lookup call. On save it first checks the effective date
 * against a system setting, then sends one record built from the view to the model. All inputs and
 * outputs pass through view properties, and failures are reported through the view's
 * ValidationMessage or ErrorMessage. The presenter keeps only the view and a model it creates
 * itself.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Model;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;
using wsUA = Calritro.View.Common.wsUserAccessAPI;
using wsPayrollAPI = Calritro.View.Common.wsPayrollAPI;
using Calritro.View.Common;
using Calritro.View.PriceBook;
using Calritro.View.Model.UI;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

namespace Calritro.View.Presenter
{
    public class DealerPriceBookCategoryChangePresenter
    {
        /// <summary>
        /// View whose properties carry both the user's inputs and the lists and messages the
        /// presenter writes back.
        /// </summary>
        private IDealerPriceBookCategoryChangeView dealerPriceBookCategoryChangeView = null;
        private DealerPriceBookCategoryModel dealerPriceBookCategoryModel = null;

        public DealerPriceBookCategoryChangePresenter(IDealerPriceBookCategoryChangeView pDealerPriceBookCategoryChangeView)
        {
            // The model is created here rather than passed in, so each presenter instance uses its
            // own model.
            dealerPriceBookCategoryModel = new DealerPriceBookCategoryModel();
            dealerPriceBookCategoryChangeView = pDealerPriceBookCategoryChangeView;
        }

        #region Private Method

        /// <summary>
        /// To bind lookups
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // One call returns reference data of several kinds mixed together, and the
                // DataType filters below split it into the two lists the view needs.
                List<ReferenceData> referenceDataList = dealerPriceBookCategoryModel.HistoryLookUpList();

                List<ReferenceData> rList = null;
                rList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.Distributors).ToList();

                // Distributors are sorted by ID before binding, while the category list below
                // keeps the order the model returned.
                var dealerList = rList.OrderBy(s => s.ID).ToList();

                // The view's network choices are the distributor reference rows filtered above.
                dealerPriceBookCategoryChangeView.NetworkList = dealerList;
                dealerPriceBookCategoryChangeView.PriceBookCategoryList = referenceDataList.Where(p => p.DataType == (int)ReferenceType.PriceBookCategory).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Validate
        /// </summary>
        /// <returns></returns>
        private bool Validate()
        {
            try
            {
                // The activation date check applies only to the Handset and None price book types,
                // and any other type goes straight to success.
                if (dealerPriceBookCategoryChangeView.PriceBookTypeID == (int)PriceBookType.Handset || dealerPriceBookCategoryChangeView.PriceBookTypeID == (int)PriceBookType.None)
                {
                    // The save needs the system settings dataset, its tblSystemSetting table and a
                    // row with SystemSettingID 1011. If any of them is absent, the save is refused
                    // with 'System setting not found' as an error message.
                    if (cSession.SystemSettings != null && cSession.SystemSettings != null && cSession.SystemSettings.Tables["tblSystemSetting"] != null &&
                        cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011").Length > 0 &&
                        cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011")[0] != null)
                    {
                        DateTime PriceBookEffectiveDate = DateTime.MinValue;
                        // The setting's Value is parsed as a date in the current culture. An
                        // unparseable value blocks the save as an error rather than as a
                        // validation message.
                        if (DateTime.TryParse(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011")[0]["Value"].ToString(), out PriceBookEffectiveDate))
                        {
                            // An effective date equal to the setting's date passes, and only a
                            // strictly earlier date is rejected.
                            if (dealerPriceBookCategoryChangeView.EffectiveDate < PriceBookEffectiveDate)
                            {
                                dealerPriceBookCategoryChangeView.ValidationMessage = mCommon.TranslateText("Effective from must be greater than or equal to price book activation date");
                                return false;
                            }
                        }
                        else
                        {
                            dealerPriceBookCategoryChangeView.ErrorMessage = mCommon.TranslateText("Invalid price book activation date found");
                            return false;
                        }
                    }
                    else
                    {
                        dealerPriceBookCategoryChangeView.ErrorMessage = mCommon.TranslateText("System setting not found");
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
        /// For Save
        /// </summary>
        /// <returns></returns>
        private bool Save()
        {
            try
            {
                List<DealerPriceBookCategory> saveList = new List<DealerPriceBookCategory>();
                // Builds one record from the view's current values. The dealer is passed as a
                // ReferenceData holding only its ID, and the creator is the logged-in employee
                // taken from the session.
                DealerPriceBookCategory save = new DealerPriceBookCategory()
                {
                    EffectiveDate = dealerPriceBookCategoryChangeView.EffectiveDate,
                    NetworkID = dealerPriceBookCategoryChangeView.NetworkID,
                    Dealer = new Calritro.View.Common.wsUtilityAPI.ReferenceData() { ID = dealerPriceBookCategoryChangeView.DealerID },
                    PriceBookCategoryID = dealerPriceBookCategoryChangeView.PriceBookCategoryID,
                    CreatedUserID = cSession.LogedInEmployeeID,
                    PriceBookTypeID = dealerPriceBookCategoryChangeView.PriceBookTypeID
                };

                saveList.Add(save);
                // The model takes a list, so the single record is wrapped in one.
                var resultList = dealerPriceBookCategoryModel.PriceBookCategorySave(saveList);

                // Only a null result counts as failure, so an empty returned list is treated as
                // success.
                if (resultList == null)
                {
                    return false;
                }
                else
                {
                    return true;
                }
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
                // Loading consists only of binding the lookups, and any exception is passed on to
                // the caller.
                BindLookups();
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
                // Save is attempted only after validation passes. A failed validation returns
                // false without writing 'Save Failed', which leaves the message Validate set on
                // the view.
                if (Validate())
                {
                    if (Save())
                    {
                        return true;
                    }
                    else
                    {
                        // 'Save Failed' is set only when validation passed but the model returned
                        // null.
                        dealerPriceBookCategoryChangeView.ErrorMessage = mCommon.TranslateText("Save Failed");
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
