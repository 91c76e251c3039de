/*
 * Drives a repair order search screen through the view's properties and a model. OnFormLoad fills
 * the salesperson list with a "<<Not Set>>" entry at ID 0. OnSearch requires at least one
 * criterion and a start date no later than the end date, then copies the filters into a search
 * parameter, widening the dates to whole days. The model returns the displayed rows and, by ref,
 * the total match count, and both go into the summary text and the result list. OnClear resets the
 * criteria, OnAdvanceShow toggles the advanced panel and its button text, and OnSelect requires at
 * least one selected row.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Model.Repair;
using Calritro.View.Common;
using Calritro.View.RepairView;
using Calritro.View.Common.wsRepairOrderAPI;
using Calritro.View.Common.wsUtilityAPI;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

namespace Calritro.View.Presenter.Repair
{
    /// <summary>
    /// RepairOrderSearchPresenter
    /// </summary>
    public class RepairOrderSearchPresenter
    {
        /// <summary>
        /// The repair order search view
        /// </summary>
        private IRepairOrderSearchView repairOrderSearchView = null;

        /// <summary>
        /// The repair order search model
        /// </summary>
        private RepairOrderSearchModel repairOrderSearchModel = null;

        /// <summary>
        /// Initializes a new instance of the <see cref="RepairOrderSearchPresenter" /> class.
        /// </summary>
        /// <param name="pRepairOrderSearchView">The p repair order search view.</param>
        public RepairOrderSearchPresenter(IRepairOrderSearchView pRepairOrderSearchView)
        {
            // The model is created per presenter, and the view is stored as given.
            repairOrderSearchModel = new RepairOrderSearchModel();
            repairOrderSearchView = pRepairOrderSearchView;
        }

        /// <summary>
        /// Validate the user input to consider whether searching will be performed.
        /// </summary>
        /// <returns>
        /// 	<c>true</c> if [validate search params]; otherwise, <c>false</c>.
        /// </returns>
        private bool ValidateSearchParams()
        {
            // Returns false only when every text criterion is null or empty, UserID is 0 (the
            // placeholder) and both dates are absent; IsShowAll and IsEmployeeNameStartWith do not
            // count as criteria.
            if (String.IsNullOrEmpty(repairOrderSearchView.CustomerName) &&
                String.IsNullOrEmpty(repairOrderSearchView.DefectNote) &&
                String.IsNullOrEmpty(repairOrderSearchView.Mobile) &&
                String.IsNullOrEmpty(repairOrderSearchView.RepairOrderRef) &&
                repairOrderSearchView.UserID == 0 &&
                String.IsNullOrEmpty(repairOrderSearchView.TrackableNo) &&
                String.IsNullOrEmpty(repairOrderSearchView.Product) &&
                !repairOrderSearchView.StartDate.HasValue &&
                !repairOrderSearchView.EndDate.HasValue)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Search Sale with the criteria provided by the user
        /// </summary>
        private void BindSaleSearchWithItem()
        {
            try
            {
                RepairOrderSearchParam searchParam = new RepairOrderSearchParam();
                searchParam.CustomerName = repairOrderSearchView.CustomerName;
                searchParam.DefectNote = repairOrderSearchView.DefectNote;
                searchParam.IsEmployeeNameStartWith = repairOrderSearchView.IsEmployeeNameStartWith;
                searchParam.IsShowAll = repairOrderSearchView.IsShowAll;
                searchParam.MobileNo = repairOrderSearchView.Mobile;
                searchParam.OrderReference = repairOrderSearchView.RepairOrderRef;
                searchParam.SalePersonID = repairOrderSearchView.UserID;
                searchParam.TrackableNo = repairOrderSearchView.TrackableNo;
                searchParam.ProductCode = repairOrderSearchView.Product;
                searchParam.IsEmployeeNameStartWith = repairOrderSearchView.IsEmployeeNameStartWith;

                // Date are stripped to cover day scope. 0:0:0-23:59:59
                // for same day
                if (repairOrderSearchView.StartDate.HasValue)
                {
                    // The start date is cut to midnight so the whole first day is included.
                    searchParam.StartDate = repairOrderSearchView.StartDate.Value.Date;
                }

                if (repairOrderSearchView.EndDate.HasValue)
                {
                    // The end date moves to the last second of its day: 14:30 on day 5 becomes
                    // 00:00 on day 5, then 00:00 on day 6, then 23:59:59 on day 5.
                    searchParam.EndDate = repairOrderSearchView.EndDate.Value.Date.AddDays(1).AddSeconds(-1);
                }
                
                // Get search result with start and end date
                int count = 0;
                List<RepairOrder> saleSummaryList = repairOrderSearchModel.Search(searchParam, ref count);
                
                // When the total is larger than the rows returned, for example 250 found and 100
                // displayed, the text adds a hint to use Show All; otherwise it reports the two
                // numbers only.
                if (count > saleSummaryList.Count)
                { 
                    repairOrderSearchView.SearchResultText = count + " " + 
                        mCommon.TranslateText("item(s) found,") + " " + 
                        saleSummaryList.Count + " " + 
                        mCommon.TranslateText("items displayed.") 
                        + " " + mCommon.TranslateText("(Click ‘Show All’ to display the rest of the items)");
                }
                else
                {
                    repairOrderSearchView.SearchResultText = count + " " + 
                        mCommon.TranslateText("item(s) found,") + " " +
                        saleSummaryList.Count + " " + mCommon.TranslateText("items displayed.");
                }

                // The message is set in addition to the summary text, and the list is still
                // assigned, so an empty result clears the grid.
                if (saleSummaryList == null || saleSummaryList.Count < 1)
                {
                    repairOrderSearchView.ValidationMessage = "No Records Found.";
                }

                repairOrderSearchView.RepairOrderList = saleSummaryList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Clear search details from view
        /// </summary>
        private void ClearDetails()
        {
            // Only the criteria fields are reset; IsShowAll, IsEmployeeNameStartWith and the
            // current results are left as they are, and UserID 0 selects the placeholder.
            repairOrderSearchView.RepairOrderRef = string.Empty;
            repairOrderSearchView.CustomerName = string.Empty;
            repairOrderSearchView.DefectNote = string.Empty;
            repairOrderSearchView.TrackableNo = string.Empty;
            repairOrderSearchView.Mobile = string.Empty;
            repairOrderSearchView.Product = string.Empty;
            repairOrderSearchView.StartDate = null;
            repairOrderSearchView.EndDate = null;
            repairOrderSearchView.UserID = 0;
        }

        /// <summary>
        /// Bind reference data from server to view user interface
        /// </summary>
        private void BindLookups()          
        {
            try
            { 
                List<ReferenceData> userList = repairOrderSearchModel.UserLookUpList(); //for sales person
                // The placeholder has ID 0, which ValidateSearchParams reads as no salesperson
                // criterion.
                userList.Insert(0, new ReferenceData
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)ReferenceDataType.Employee
                });
                repairOrderSearchView.UserList = userList;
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
                BindLookups();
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
                if (this.ValidateSearchParams())
                {
                    // validate range
                    if ((repairOrderSearchView.StartDate != null && repairOrderSearchView.EndDate != null)
                        && (repairOrderSearchView.StartDate > repairOrderSearchView.EndDate))
                    {
                        repairOrderSearchView.ValidationMessage = "Please provide valid date range to search.";
                    }
                    else
                    {
                        this.BindSaleSearchWithItem();
                    }
                }
                else
                {
                    repairOrderSearchView.ValidationMessage = "Please provide at least one search criteria to search.";
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Called when [advance show].
        /// </summary>
        public void OnAdvanceShow()
        {
            try
            {
                // The flag is toggled first, so the text names the mode the next click switches
                // to.
                repairOrderSearchView.ShowAdvance = !repairOrderSearchView.ShowAdvance;
                if (repairOrderSearchView.ShowAdvance)
                {
                    repairOrderSearchView.ShowAdvanceText = mCommon.TranslateText("<< Simple");
                }
                else
                {
                    repairOrderSearchView.ShowAdvanceText = mCommon.TranslateText("Advanced >>");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Called when [clear].
        /// </summary>
        public void OnClear()
        {
            try
            {
                this.ClearDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Called when [select].
        /// </summary>
        /// <returns></returns>
        public bool OnSelect()
        {
            try
            {
                // SelectedItems is read directly, so the view must supply a non-null collection.
                if (repairOrderSearchView.SelectedItems.Count < 1)
                {
                    repairOrderSearchView.ValidationMessage = "Please select at least one item.";
                    return false;
                }

                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
