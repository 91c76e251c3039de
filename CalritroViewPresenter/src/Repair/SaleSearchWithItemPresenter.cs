/*
 * Drives a sale-search screen. It reads search criteria from the view and checks them. It then
 * asks the model for matching sale orders, turns each order into a flat result row, and writes the
 * rows, a count summary or a message back to the view. OnFormLoad fills the salesperson lookup,
 * OnSearch validates and then binds results, OnClear resets the criteria, OnAdvanceShow toggles
 * the advanced panel, and OnSelect checks that a row is chosen. Every method works through the
 * same view and model fields. Caught exceptions are rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Model.Repair;
using Calritro.View.RepairView;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsRepairOrderAPI;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;
using DataTypeReference = Calritro.View.Common.ReferenceDataType;

namespace Calritro.View.Presenter.Repair
{
    /// <summary>
    /// Holds no search state of its own; every criterion and result is read from or written to the
    /// view on each call.
    /// </summary>
    public class SaleSearchWithItemPresenter
    {
        /// <summary>
        /// Supplied by the caller and used for both input criteria and output results or messages.
        /// </summary>
        ISaleSearchWithItemView saleSearchWithItemView = null;
        /// <summary>
        /// Created here rather than passed in, so each presenter owns its own model instance.
        /// </summary>
        SaleSearchWithItemModel saleSearchWithItemModel = null;

        public SaleSearchWithItemPresenter(ISaleSearchWithItemView pSaleSearchWithItemView)
        {
            saleSearchWithItemModel = new SaleSearchWithItemModel();
            saleSearchWithItemView = pSaleSearchWithItemView;
        }

        /// <summary>
        /// Returns false only when every criterion is empty: strings null or empty, SalePersonID 0
        /// (the "&lt;&lt;Not Set&gt;&gt;" entry), and both dates null. A whitespace-only string
        /// counts as provided because IsNullOrEmpty does not trim. CustomerID, IsShowAll and
        /// IsEmployeeNameStartWith are not checked, so they alone cannot make a search valid.
        /// </summary>
        private bool ValidateSearchParams()
        {
            if (string.IsNullOrEmpty(saleSearchWithItemView.CustomerName)
                && string.IsNullOrEmpty(saleSearchWithItemView.InvoiceRef)
                && string.IsNullOrEmpty(saleSearchWithItemView.Mobile)
                && string.IsNullOrEmpty(saleSearchWithItemView.SaleOrderRef)
                && saleSearchWithItemView.SalePersonID == 0
                && string.IsNullOrEmpty(saleSearchWithItemView.TrackableNo)
                && string.IsNullOrEmpty(saleSearchWithItemView.ProductCode)
                && saleSearchWithItemView.StartDate == null
                && saleSearchWithItemView.EndDate == null)
            {
                return false;
            }
            else
            { return true; }
        }

        /// <summary>
        /// Builds the query from the view, runs it through the model, and maps each returned
        /// SaleOrder to one SaleSearchWithItemResult row. It also sets either a count summary or a
        /// "No Records Found." message.
        /// </summary>
        private void BindSaleSearchWithItem()
        {
            //Object Instantiation
            SaleSearchParam saleSearchParam = null;
            // Filled by the model through ref with the total number of matches, which can be
            // larger than the number of orders actually returned.
            int totalCount = 0;
            List<SaleOrder> saleOrderData = null;
            List<SaleSearchWithItemResult> saleSearchResult = null;
            SaleSearchWithItemResult saleSearchWithItemResult = null;
            Contact contact = null;

            try
            {
                //Parameter Assignment
                saleSearchParam = new SaleSearchParam();
                saleSearchParam.CustomerName = saleSearchWithItemView.CustomerName;
                saleSearchParam.InvoiceNo = saleSearchWithItemView.InvoiceRef;
                saleSearchParam.IsEmployeeNameStartWith = saleSearchWithItemView.IsEmployeeNameStartWith;
                saleSearchParam.IsShowAll = saleSearchWithItemView.IsShowAll;
                saleSearchParam.MobileNo = saleSearchWithItemView.Mobile;
                saleSearchParam.OrderReference = saleSearchWithItemView.SaleOrderRef;
                saleSearchParam.SalePersonID = saleSearchWithItemView.SalePersonID;
                saleSearchParam.TrackableNo = saleSearchWithItemView.TrackableNo;
                saleSearchParam.ProductCode = saleSearchWithItemView.ProductCode;
                saleSearchParam.IsEmployeeNameStartWith = saleSearchWithItemView.IsEmployeeNameStartWith;
                // CustomerID is copied only when positive, so 0 or a negative ID leaves the
                // parameter at its default and does not filter.
                if (saleSearchWithItemView.CustomerID > 0)
                { saleSearchParam.CustomerID = saleSearchWithItemView.CustomerID; }
                // Truncated to midnight, so a start of 14:30 on a day searches from 00:00 of that
                // day.
                if (saleSearchWithItemView.StartDate != null)
                { saleSearchParam.StartDate =  saleSearchWithItemView.StartDate.Value.Date; }
                // Extended to the last second of the chosen day: midnight plus one day minus one
                // second gives 23:59:59, so sales made any time on the end day are included.
                if (saleSearchWithItemView.EndDate != null)
                { saleSearchParam.EndDate = saleSearchWithItemView.EndDate.Value.Date.AddDays(1).AddSeconds(-1); }

                //Transaction
                saleOrderData = saleSearchWithItemModel.SearchWithItem(saleSearchParam, ref totalCount);

                //Output Mapping
                saleSearchResult = new List<SaleSearchWithItemResult>();

                // A null list and an empty list are handled alike: both show "No Records Found."
                // and leave saleSearchResult empty.
                if (saleOrderData != null)
                {
                    if (saleOrderData.Count > 0)
                    {
                        foreach (var item in saleOrderData)
                        {
                            // A fresh row per order, so no field carries over from the previous
                            // order.
                            saleSearchWithItemResult = new SaleSearchWithItemResult();

                            saleSearchWithItemResult.SaleOrderRef = item.OrderReference;
                            saleSearchWithItemResult.SaleOrderID = item.ObjectID;

                            saleSearchWithItemResult.ChannelID = item.ChannelID;
                            saleSearchWithItemResult.SaleDate = item.SaleDate;
                            saleSearchWithItemResult.TrackableNo = item.TrackableNo;
                            saleSearchWithItemResult.InvoiceID = item.InvoiceID;
                            saleSearchWithItemResult.InvoiceRef = item.InvoiceReference;
                            saleSearchWithItemResult.TrackableItemID = item.TrackableItemID;
                            saleSearchWithItemResult.SalePerson = item.ContactPerson;
                            saleSearchWithItemResult.WarrantyNote = item.WarrantyNote;

                            if (item.Supplier != null)
                            {
                                saleSearchWithItemResult.SupplierID = item.Supplier.ObjectID;
                            }

                            if (item.Customer != null)
                            {
                                saleSearchWithItemResult.CustomerID = item.Customer.ObjectID;
                                saleSearchWithItemResult.CustomerCode = item.Customer.Reference;

                                // Organisation customers show their company name. Any other type
                                // takes its name from a contact, and a customer without contacts
                                // leaves CustomerName unset.
                                if (item.Customer.TypeID == (int)CustomerTypeReference.Organisation)
                                { saleSearchWithItemResult.CustomerName = item.Customer.CompanyName; }
                                else
                                {
                                    if (item.Customer.Contacts != null && item.Customer.Contacts.Length > 0)
                                    {
                                        // The first contact flagged primary wins, otherwise the
                                        // first contact in the array. The length check above
                                        // guarantees First() has an element.
                                        contact = item.Customer.Contacts.Where(x => x.IsPrimaryContact).FirstOrDefault()
                                            ?? item.Customer.Contacts.First();
                                        // The title is prefixed when present. Trim strips only the
                                        // outer spaces left by empty parts, so no title, an empty
                                        // FirstName and "Lee" gives " Lee", which becomes "Lee".
                                        if (contact.Title != null)
                                        {
                                            saleSearchWithItemResult.CustomerName
                                            = (contact.Title.Name + " " + contact.FirstName + " " + contact.LastName).Trim();
                                        }
                                        else
                                        {
                                            saleSearchWithItemResult.CustomerName
                                            = (contact.FirstName + " " + contact.LastName).Trim();
                                        }
                                    }
                                }
                            }

                            // Only the first detail line of each order is mapped; quantity,
                            // product, connection and GRN data from later lines are ignored.
                            if (item.SaleOrderDetails != null && item.SaleOrderDetails.Count() > 0)
                            {
                                saleSearchWithItemResult.Quantity = item.SaleOrderDetails.First().Quantity;
                                saleSearchWithItemResult.SaleOrderDetailID = item.SaleOrderDetails.First().ObjectID;
                                saleSearchWithItemResult.ConnectionComponentID = item.SaleOrderDetails.First().ConnectionComponentID;
                                saleSearchWithItemResult.ConnectionID = item.SaleOrderDetails.First().ConnectionID;

                                saleSearchWithItemResult.IsMandatoryConnection = item.SaleOrderDetails.First().IsMandatoryConnection;
                                saleSearchWithItemResult.IsSimCard = item.SaleOrderDetails.First().IsSimCard;
                                // The detail's Note is shown as InsuredBy.
                                saleSearchWithItemResult.InsuredBy = item.SaleOrderDetails.First().Note;

                                // Without a product, the product fields stay at their defaults,
                                // and ProductCode feeds the combined description below.
                                if (item.SaleOrderDetails.First().Product != null)
                                {
                                    saleSearchWithItemResult.ProductID = item.SaleOrderDetails.First().Product.ObjectID;
                                    saleSearchWithItemResult.ProductCode = item.SaleOrderDetails.First().Product.ProductCode;
                                    saleSearchWithItemResult.ProductName = item.SaleOrderDetails.First().Product.ProductName;
                                    saleSearchWithItemResult.SellingPrice = item.SaleOrderDetails.First().Product.SellingPrice;
                                    saleSearchWithItemResult.CostPrice = item.SaleOrderDetails.First().Product.CostPrice;
                                    saleSearchWithItemResult.TaxRate = item.SaleOrderDetails.First().Product.TaxRate;
                                }

                                if (item.SaleOrderDetails.First().GRN != null)
                                {
                                    saleSearchWithItemResult.GRNRef = item.SaleOrderDetails.First().GRN.GRNReference;
                                    saleSearchWithItemResult.GRNDate = item.SaleOrderDetails.First().GRN.CreatedDate;
                                }
                            }

                            //combined field
                            saleSearchWithItemResult.ProductDescription = saleSearchWithItemResult.ProductCode + " - " + saleSearchWithItemResult.TrackableNo;

                            // Rows keep the model's order. ProductDescription, set just above,
                            // joins ProductCode and TrackableNo with " - ", so a row with no
                            // product reads " - " followed by the trackable number.
                            saleSearchResult.Add(saleSearchWithItemResult);
                        }

                        // More matches than returned rows means the list was cut short, so the
                        // text adds the Show All hint. For example, totalCount 250 with 100 orders
                        // gives "250 item(s) found, 100 items displayed." plus the hint.
                        if (totalCount > saleOrderData.Count)
                        {
                            saleSearchWithItemView.SearchResultText = totalCount + " " + mCommon.TranslateText("item(s) found,", "")
                               + " " + saleOrderData.Count + " " + mCommon.TranslateText("items displayed.", "")
                                   + " " + mCommon.TranslateText("(Click ‘Show All’ to display the rest of the items)", "");
                        }
                        else
                        {
                            saleSearchWithItemView.SearchResultText = totalCount + " " + mCommon.TranslateText("item(s) found,", "")
                               + " " + saleOrderData.Count + " " + mCommon.TranslateText("items displayed.", "");
                        }
                       
                    }
                    else
                    { saleSearchWithItemView.ValidationMessage = mCommon.TranslateText("No Records Found.",""); }
                }
                else
                { saleSearchWithItemView.ValidationMessage = mCommon.TranslateText("No Records Found.",""); }

                // Assigned even when empty, so a search with no results replaces any rows from an
                // earlier search.
                saleSearchWithItemView.SaleSearchWithItemResultList = saleSearchResult;
            }
            catch (Exception ex)
            { throw ex; }
        }

        /// <summary>
        /// Resets only the typed criteria and the salesperson. CustomerID, IsShowAll,
        /// IsEmployeeNameStartWith and the result list keep their values. SalePersonID 0 selects
        /// the "&lt;&lt;Not Set&gt;&gt;" entry added by BindLookups.
        /// </summary>
        private void ClearDetails()
        {
            saleSearchWithItemView.SaleOrderRef = string.Empty;
            saleSearchWithItemView.CustomerName = string.Empty;
            saleSearchWithItemView.InvoiceRef = string.Empty;
            saleSearchWithItemView.TrackableNo = string.Empty;
            saleSearchWithItemView.Mobile = string.Empty;
            saleSearchWithItemView.ProductCode = string.Empty;
            saleSearchWithItemView.StartDate = null;
            saleSearchWithItemView.EndDate = null;
            saleSearchWithItemView.SalePersonID = 0;
        }

        /// <summary>
        /// Loads salespeople from the model and puts a "&lt;&lt;Not Set&gt;&gt;" entry with ID 0 at
        /// index 0. That ID matches the 0 that ValidateSearchParams and ClearDetails treat as no
        /// salesperson filter.
        /// </summary>
        private void BindLookups()
        {
            //Object
            List<ReferenceData> salePersonList = null;

            try
            {
                //Transaction
                salePersonList = saleSearchWithItemModel.SalePersonLookUpList();

                salePersonList.Insert(0, new ReferenceData
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>", ""),
                    DataType = (int)DataTypeReference.Employee
                });

                saleSearchWithItemView.SalePersonList = salePersonList;

            }
            catch (Exception ex)
            { throw ex; }
        }

        /// <summary>
        /// Fills the salesperson list, so it should run before the user can pick a salesperson or
        /// clear the form.
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
            }
            catch (Exception ex)
            {throw ex;}
        }

        /// <summary>
        /// Checks run in a fixed order. The first check is that at least one criterion is given.
        /// Next comes a reversed date range, tested only when both dates are set. A product code
        /// with no other criterion is then refused. Only if all three pass does
        /// BindSaleSearchWithItem run and touch the results.
        /// </summary>
        public void OnSearch()
        {
            try
            {
                if (ValidateSearchParams())
                {
                    // A start equal to the end passes, because only a strictly later start is
                    // refused; the product-only rule follows, requiring every other criterion to
                    // be empty.
                    if (saleSearchWithItemView.StartDate != null && saleSearchWithItemView.EndDate != null
                        && saleSearchWithItemView.StartDate > saleSearchWithItemView.EndDate)
                    { saleSearchWithItemView.ValidationMessage = "Please provide valid date range to search."; }
                    else if (saleSearchWithItemView.ProductCode.Trim() != "" && string.IsNullOrEmpty(saleSearchWithItemView.CustomerName)
                     && string.IsNullOrEmpty(saleSearchWithItemView.InvoiceRef) && string.IsNullOrEmpty(saleSearchWithItemView.Mobile)
                     && string.IsNullOrEmpty(saleSearchWithItemView.SaleOrderRef) && saleSearchWithItemView.SalePersonID == 0
                     && string.IsNullOrEmpty(saleSearchWithItemView.TrackableNo)
                     && saleSearchWithItemView.StartDate == null && saleSearchWithItemView.EndDate == null)
                    { saleSearchWithItemView.ValidationMessage = "You cant search by Product only. Please provide one more search criteria."; }
                    else
                    { BindSaleSearchWithItem(); }
                }
                else
                { saleSearchWithItemView.ValidationMessage = "Please provide at least one search criteria to search."; }
            }
            catch (Exception ex)
            { throw ex; }
        }

        /// <summary>
        /// Flips ShowAdvance, then sets the button caption to the action the next click will
        /// perform: "&lt;&lt; Simple" while advanced fields are shown, "Advanced &gt;&gt;" while
        /// hidden.
        /// </summary>
        public void OnAdvanceShow()
        {
            try
            {
                saleSearchWithItemView.ShowAdvance = (saleSearchWithItemView.ShowAdvance) ? false : true;

                if (saleSearchWithItemView.ShowAdvance) { saleSearchWithItemView.ShowAdvanceText = mCommon.TranslateText("<< Simple", ""); }
                else { saleSearchWithItemView.ShowAdvanceText = mCommon.TranslateText("Advanced >>", ""); }
            }
            catch (Exception ex)
            { throw ex; }
        }

        /// <summary>
        /// Wraps ClearDetails so the view has a single public entry point for resetting criteria.
        /// </summary>
        public void OnClear()
        {
            try
            { ClearDetails(); }
            catch (Exception ex)
            { throw ex; }
        }

        /// <summary>
        /// Returns true when SelectedItems holds at least one row. Otherwise it sets a validation
        /// message and returns false, leaving the view unchanged apart from that message.
        /// </summary>
        public bool OnSelect()
        {
            try
            {
                if (saleSearchWithItemView.SelectedItems.Count < 1)
                {
                    saleSearchWithItemView.ValidationMessage = "Please select at least one item.";
                    return false;
                }
                else return true;     
            }
            catch (Exception ex)
            { throw ex; }
        }
    }
}
