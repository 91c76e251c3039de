/*
 * Drives a dealer selling price book category screen by reading and writing the view's properties
 * and calling the model. OnFormLoad sets the default dates and fills the drop-down lists from a
 * single reference-data lookup. OnSearch builds a search parameter from the view's filters and
 * puts the result back on the view as DealerPriceBookCategoryList. OnSave validates the change
 * option, asks the user to confirm with a message built from the view's selections, then stamps
 * every row of that list with the applied category, effective date and selling type before passing
 * it to the model. SaveConfirmation looks up names in PriceBookCategoryList, which BindLookups
 * fills, so OnFormLoad must run before OnSave.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.PriceBook;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsProductAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Model;
using Calritro.View.Common;
using PriceBookCategoryChangeOption = Calritro.View.PriceBook.DealerPriceBookCategoryOption;
using ConfigurationOption = Calritro.View.Model.UI.ViewConfiguration;

namespace Calritro.View.Presenter.PriceBook
{
    /// <summary>
    /// DealerSellingPriceBookCategoryPresenter
    /// </summary>
    public class DealerSellingPriceBookCategoryPresenter
    {
        /// <summary>
        ///  Selling Price Book Type 
        /// </summary>
        private const int SELLING_PRICE_BOOK_TYPE = 2; 

        /// <summary>
        /// The dealer price book category view
        /// </summary>
        private IDealerSellingPriceBookCategoryView dealerPriceBookCategoryView = null;

        /// <summary>
        /// The dealer price book category model
        /// </summary>
        private DealerSellingPriceBookCategoryModel dealerPriceBookCategoryModel = null;

        /// <summary>
        /// Initializes a new instance of the <see cref="DealerSellingPriceBookCategoryPresenter" /> class.
        /// </summary>
        /// <param name="pDealerPriceBookCategoryView">The p dealer price book category view.</param>
        public DealerSellingPriceBookCategoryPresenter(IDealerSellingPriceBookCategoryView pDealerPriceBookCategoryView)
        {
            // The model is created here, and the view is taken as given with no null check, so a
            // null view only fails at the first member access.
            dealerPriceBookCategoryModel = new DealerSellingPriceBookCategoryModel();
            dealerPriceBookCategoryView = pDealerPriceBookCategoryView;
        }

        /// <summary>
        /// Bind reference data from server to view user interface
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // A single lookup call returns all reference data types, and each list below is
                // cut out of it by DataType, so a type with no rows gives a list holding only the
                // placeholder.
                List<ReferenceData> retailDataList = dealerPriceBookCategoryModel.LookUpList();
                List<ReferenceData> forFilterRetailDataList = null;

                forFilterRetailDataList = retailDataList.Where(p => p.DataType == (int)ReferenceDataType.AccountManager).ToList();
                // The placeholder has ID 0, which SaveConfirmation treats as no belong-to category
                // when it reads BelongToCategoryID.
                forFilterRetailDataList.Insert(0, new ReferenceData
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)ReferenceDataType.AccountManager
                });

                dealerPriceBookCategoryView.EmployeeList = forFilterRetailDataList;

                // customer Category , ProductCategory
                forFilterRetailDataList = retailDataList.Where(p => p.DataType == (int)ReferenceDataType.DealerCategory).ToList();
                forFilterRetailDataList.Insert(0, new ReferenceData
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)ReferenceDataType.DealerCategory
                });

                dealerPriceBookCategoryView.CustomerCategoryList = forFilterRetailDataList;

                forFilterRetailDataList = retailDataList.Where(p => p.DataType == (int)ReferenceDataType.PriceBookCategory).ToList();
                // The target category list is copied before the placeholder is inserted, so it
                // holds only real categories, while the lists filled below start with the ID 0
                // entry.
                dealerPriceBookCategoryView.ToPriceBookCategoryList = new List<ReferenceData>(forFilterRetailDataList);

                forFilterRetailDataList.Insert(0, new ReferenceData
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)ReferenceDataType.PriceBookCategory
                });

                dealerPriceBookCategoryView.PriceBookCategoryList = forFilterRetailDataList;
                // This is a separate list object from PriceBookCategoryList, though both hold the
                // same ReferenceData items, so adding or removing entries in one does not change
                // the other.
                dealerPriceBookCategoryView.FromPriceBookCategoryList = new List<ReferenceData>(forFilterRetailDataList);
                
                // Keys are strings "0", "1" and "2", inserted in the order the options are listed.
                Dictionary<string, string> effectiveDateConfigureOptionList = new Dictionary<string, string>();
                effectiveDateConfigureOptionList["0"] = mCommon.TranslateText("Today");
                effectiveDateConfigureOptionList["1"] = mCommon.TranslateText("Latest");
                effectiveDateConfigureOptionList["2"] = mCommon.TranslateText("Specified Date");
                dealerPriceBookCategoryView.ViewConfigurationList = effectiveDateConfigureOptionList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Initializes this instance.
        /// </summary>
        private void Initialize()
        {
            try
            {
                // The default effective date is the first day of next month: a date on day 15
                // becomes day 1 of the same month, and AddMonths(1) then moves it forward; in
                // December this rolls to January of the next year.
                dealerPriceBookCategoryView.EffectiveDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1).AddMonths(1);
                dealerPriceBookCategoryView.ConfigurationDate = DateTime.Today;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Lists the dealer price book.
        /// </summary>
        private void ListDealerPriceBook()
        {
            try
            {
                // Any option other than Latest or SpecificDate searches as of today; Latest passes
                // DateTime.MaxValue.
                DateTime effectiveDate = DateTime.Today;
                if (dealerPriceBookCategoryView.ConfigurationTypeID == (int)ConfigurationOption.Latest)
                {
                    effectiveDate = DateTime.MaxValue;
                }
                else if (dealerPriceBookCategoryView.ConfigurationTypeID == (int)ConfigurationOption.SpecificDate)
                {
                    effectiveDate = dealerPriceBookCategoryView.ConfigurationDate;
                }

                // NetworkID is always 0, and the type is fixed to the selling type, whatever the
                // view holds.
                DealerPriceBookCategorySearchParam searchParam = new DealerPriceBookCategorySearchParam
                {
                    AccountManagerID = dealerPriceBookCategoryView.AccountManagerID,
                    DealerCategoryID = dealerPriceBookCategoryView.DealerCategoryID,                    
                    DealerIDs = dealerPriceBookCategoryView.DealerIDs,
                    EffectiveDate = effectiveDate,
                    IsOnlyActive = dealerPriceBookCategoryView.IsOnlyActive,
                    NetworkID = 0,
                    PriceBookCategoryID = dealerPriceBookCategoryView.PriceBookCategoryID,
                    PriceBookTypeID = SELLING_PRICE_BOOK_TYPE
                };
                // This list replaces the view's list, and OnSave later saves it as a whole.
                dealerPriceBookCategoryView.DealerPriceBookCategoryList = dealerPriceBookCategoryModel.DealerPriceBookCategoryList(searchParam);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves the specified save list.
        /// </summary>
        /// <param name="saveList">The save list.</param>
        private bool Save(List<DealerPriceBookCategory> saveList)
        {
            try
            {
                // set approve items data
                if (saveList != null && saveList.Count > 0)
                {
                    // ForEach changes the DealerPriceBookCategory objects in place, so the
                    // caller's items keep the new category, date and type even when the model save
                    // fails.
                    saveList.ForEach(s =>
                    {
                        s.PriceBookCategoryID = dealerPriceBookCategoryView.ApplyCategoryID;
                        s.EffectiveDate = dealerPriceBookCategoryView.EffectiveDate;
                        s.PriceBookTypeID = SELLING_PRICE_BOOK_TYPE;                        
                    });

                    // A null result from the model counts as failure, and any non-null result
                    // counts as success; a null or empty list skips the model call and returns
                    // true.
                    if (dealerPriceBookCategoryModel.PriceBookCategorySave(saveList) == null) return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves the confirmation.
        /// </summary>
        /// <returns></returns>
        private string SaveConfirmation()
        {
            // Builds "Do you want to update <dealers> to <CATEGORY category> in effect from
            // <date>?" with each fixed phrase translated.
            string retailDetails = string.Empty;
            string customerDetails = string.Empty;
            string categoryDetails = string.Empty;

            // AllDealerChange, and ChangeFromPriceBookCategory with belong-to ID 0 (the
            // placeholder), both describe all searched dealers; any option that matches neither
            // branch falls through to "selected dealers".
            if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption
                == (int)PriceBookCategoryChangeOption.AllDealerChange ||
                (dealerPriceBookCategoryView.ChangePriceBookCategoryOption
                == (int)PriceBookCategoryChangeOption.ChangeFromPriceBookCategory && 
                dealerPriceBookCategoryView.BelongToCategoryID == 0))
            {
                // retail group
                customerDetails = mCommon.TranslateText("all dealers (searched)");
            }
            else if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption
                == (int)PriceBookCategoryChangeOption.ChangeFromPriceBookCategory)
            {
                // customer category
                customerDetails = mCommon.TranslateText("all dealers (searched) belong to") + " "
                + (dealerPriceBookCategoryView.PriceBookCategoryList.Find(s =>
                s.ID == dealerPriceBookCategoryView.BelongToCategoryID) == null ? string.Empty :
                dealerPriceBookCategoryView.PriceBookCategoryList.Find(s =>
                    s.ID == dealerPriceBookCategoryView.BelongToCategoryID).Name.ToUpper()
                + " " + mCommon.TranslateText("category"));
            }
            else
            {
                // individual customer
                customerDetails = mCommon.TranslateText("selected dealers");
            }

            // Same lookup for ApplyCategoryID, which is the category Save stamps on each row; an
            // unknown ID leaves this part empty.
            categoryDetails = (dealerPriceBookCategoryView.PriceBookCategoryList.Find(s =>
                s.ID == dealerPriceBookCategoryView.ApplyCategoryID) == null ? string.Empty : dealerPriceBookCategoryView.PriceBookCategoryList.Find(s =>
                    s.ID == dealerPriceBookCategoryView.ApplyCategoryID).Name.ToUpper()
                + " " + mCommon.TranslateText("category"));

            return mCommon.TranslateText("Do you want to update") + " "
                + customerDetails + " "
                + mCommon.TranslateText("to") + " "
                + categoryDetails + " "
                + mCommon.TranslateText("in effect from") + " "
                + string.Format("{0:dd/MMM/yyyy}", dealerPriceBookCategoryView.EffectiveDate)
                + "?";
        }

        /// <summary>
        /// Validates this instance.
        /// </summary>
        /// <returns></returns>
        private bool Validate()
        {
            try
            {
                // The only check is that a change option is chosen; the apply category and
                // effective date are not checked here.
                if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption 
                    == (int)PriceBookCategoryChangeOption.NotSet)
                {
                    dealerPriceBookCategoryView.ValidationMessage = mCommon.TranslateText("Please select valid price book category change option");
                    return false;
                }

                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Called when [form load].
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                // Dates are set first, then the lists; both must be done before OnSave, whose
                // confirmation text reads PriceBookCategoryList.
                this.Initialize();
                this.BindLookups();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Called when [search].
        /// </summary>
        public void OnSearch()
        {
            try
            {
                // Unlike OnSave, search runs with no validation of the filters.
                this.ListDealerPriceBook();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Called when [save].
        /// </summary>
        /// <returns></returns>
        public bool OnSave()
        {
            try
            {
                // Steps run in order: validate, confirm, require a non-empty list, then save. A
                // declined confirmation returns false with no message, and a failed save sets
                // ErrorMessage and falls through to return false.
                if (this.Validate())
                {
                    if (dealerPriceBookCategoryView.Confirm(this.SaveConfirmation()))
                    {
                        // The whole current result list is saved, not a selection of rows.
                        List<DealerPriceBookCategory> saveList = dealerPriceBookCategoryView.DealerPriceBookCategoryList;

                        if (saveList != null && saveList.Count > 0)
                        {
                            if (this.Save(saveList))
                            {
                                dealerPriceBookCategoryView.ShowMessage = mCommon.TranslateText("Successfully Saved");
                                return true;
                            }
                            else
                            {
                                dealerPriceBookCategoryView.ErrorMessage = mCommon.TranslateText("Save Failed");
                            }
                        }
                        else
                        {
                            dealerPriceBookCategoryView.ValidationMessage = mCommon.TranslateText("No Data Saved");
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
    }
}
