/*
 * Drives a repair order screen through the IRepairOrderView it is given; all order state (the
 * RepairOrder, its item and charge arrays, the ROItems rows and CurrentItemNo) lives on that view.
 * Sold items are found through SaleSearchWithItemModel and flattened into SaleSearchWithItemResult
 * rows, and RepairOrderModel loads, saves and checks out orders and answers lookups.
 * MapItemDetails copies the item at CurrentItemNo into the view's flat fields and
 * SaveCurrentItemDetails writes them back. Saving therefore has to happen before CurrentItemNo
 * moves, or the next map overwrites unsaved edits. Public On methods wrap the private workers and
 * rethrow their exceptions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsRepairOrderAPI;
using Calritro.View.Model.Repair;
using Calritro.View.RepairView;
using System.Data;
using StockReferenceData = Calritro.View.Common.wsStockAPI.ReferenceData;


namespace Calritro.View.Presenter.Repair
{
    /// <summary>
    /// Holds no order data of its own. Each call reads current values from the view, works on them
    /// and writes results back to the view, so calls see each other's effects only through the
    /// view's properties. Order objects are edited in place on repairOrderView.RepairOrder until a
    /// save or checkout replaces it with what the model returns.
    /// </summary>
    public class RepairOrderPresenter
    {
        /// <summary>
        /// Set once in the constructor and dereferenced without a null check by most methods, so
        /// the presenter cannot work with a null view.
        /// </summary>
        IRepairOrderView repairOrderView = null;
        /// <summary>
        /// Used for every repair order call: loading by ID, saving, checkout, supplier and customer
        /// lookups, availability and print data, and cache refreshes.
        /// </summary>
        RepairOrderModel repairOrderModel = null;
        /// <summary>
        /// Used only by ROItemSearch, to find sale orders by customer and scanned text.
        /// </summary>
        SaleSearchWithItemModel   saleSearchWithItemModel = null;

        /// <summary>
        /// Creates both models itself, so only the view comes from outside; nothing is loaded until
        /// OnFormLoad or another On method is called.
        /// </summary>
        public RepairOrderPresenter(IRepairOrderView pRepairOrderView)
        {
            repairOrderModel = new RepairOrderModel();
            saleSearchWithItemModel = new SaleSearchWithItemModel();
            repairOrderView = pRepairOrderView;
        }

        /// <summary>
        /// Runs a sale search for the view's customer and scan text and turns each returned
        /// SaleOrder into one SaleSearchWithItemResult row. Only the first sale order detail of
        /// each order is read, so an order with several lines yields one row describing its first
        /// line. A null search result gives an empty list rather than null, and any exception is
        /// rethrown to the caller.
        /// </summary>
        List<SaleSearchWithItemResult> ROItemSearch()
        {
            try
            {
                SaleSearchParam saleSearchParam = new SaleSearchParam();
                // After ClearDetails the view holds -1 for no customer. Any value of 0 or below is
                // sent as 0 instead, so the search never receives a negative customer ID.
                if (repairOrderView.CustomerID > 0)
                {
                    saleSearchParam.CustomerID = repairOrderView.CustomerID;
                }
                else
                {
                    saleSearchParam.CustomerID = 0;
                }
                saleSearchParam.ScanText = repairOrderView.ScanItemText;
                // IsShowAll is always true here; the scan text and the customer are the only
                // filters this method varies.
                saleSearchParam.IsShowAll = true;

                int SaleDetailResult = 0;
                List<SaleOrder> searchItems = saleSearchWithItemModel.SearchWithItem(saleSearchParam, ref SaleDetailResult);
                List<SaleSearchWithItemResult> result = new List<SaleSearchWithItemResult>();

                // A null list from the model falls through to the return of the empty result list.
                if (searchItems != null)
                {
                    foreach (SaleOrder itemResult in searchItems)
                    {
                        SaleSearchWithItemResult searchResult = new SaleSearchWithItemResult();
                        searchResult.SaleOrderRef = itemResult.OrderReference;
                        searchResult.SaleOrderID = itemResult.ObjectID;
                        searchResult.ChannelID = itemResult.ChannelID;
                        searchResult.SaleDate = itemResult.SaleDate;
                        searchResult.TrackableNo = itemResult.TrackableNo;
                        searchResult.InvoiceID = itemResult.InvoiceID;
                        searchResult.InvoiceRef = itemResult.InvoiceReference;
                        searchResult.TrackableItemID = itemResult.TrackableItemID;
                        searchResult.SalePerson = itemResult.ContactPerson;
                        searchResult.WarrantyNote = itemResult.WarrantyNote;

                        // Supplier and Customer may be absent on a sale order; the matching result
                        // fields then keep their default values.
                        if (itemResult.Supplier != null)
                        {
                            searchResult.SupplierID = itemResult.Supplier.ObjectID;
                        }

                        if (itemResult.Customer != null)
                        {
                            searchResult.CustomerID = itemResult.Customer.ObjectID;
                            searchResult.CustomerCode = itemResult.Customer.Reference;

                            // A customer whose TypeID is 2 is named by CompanyName. For every
                            // other type the name comes from a contact, and with no contacts the
                            // name stays unset.
                            if (itemResult.Customer.TypeID == 2)
                            {
                                searchResult.CustomerName = itemResult.Customer.CompanyName;
                            }
                            else
                            {
                                if (itemResult.Customer.Contacts != null
                                    && itemResult.Customer.Contacts.Length > 0)
                                {
                                    // Prefers the first contact flagged IsPrimaryContact and falls
                                    // back to the first contact in the array, which the Length
                                    // check above guarantees exists.
                                    Contact pContact = itemResult.Customer.Contacts.Where(x => x.IsPrimaryContact).FirstOrDefault() ?? itemResult.Customer.Contacts.First();

                                    if (pContact.Title != null)
                                    {
                                        // Parts are joined with single spaces and only the ends
                                        // are trimmed. For Title "Mr", FirstName null and LastName
                                        // "Smith" the result is "Mr  Smith", with two inner spaces
                                        // left by the null part.
                                        searchResult.CustomerName = (pContact.Title.Name + ' ' + pContact.FirstName + ' ' + pContact.LastName).Trim();
                                    }
                                    else
                                    {
                                        // Without a title, FirstName null and LastName "Smith"
                                        // give " Smith", which Trim reduces to "Smith".
                                        searchResult.CustomerName = (pContact.FirstName + ' ' + pContact.LastName).Trim();
                                    }
                                }
                            }
                        }

                        // Every field below comes from SaleOrderDetails.First(); later detail
                        // lines are ignored. With no details the product fields stay unset, and
                        // ProductDescription becomes " - " followed by the trackable number.
                        if (itemResult.SaleOrderDetails != null && itemResult.SaleOrderDetails.Count() > 0)
                        {
                            searchResult.SaleOrderDetailID = itemResult.SaleOrderDetails.First().ObjectID;
                            searchResult.ConnectionComponentID = itemResult.SaleOrderDetails.First().ConnectionComponentID;
                            searchResult.ConnectionID = itemResult.SaleOrderDetails.First().ConnectionID;
                            searchResult.IsMandatoryConnection = itemResult.SaleOrderDetails.First().IsMandatoryConnection;
                            searchResult.IsSimCard = itemResult.SaleOrderDetails.First().IsSimCard;
                            // The detail's Note is what is shown as InsuredBy.
                            searchResult.InsuredBy = itemResult.SaleOrderDetails.First().Note;

                            searchResult.Quantity = itemResult.SaleOrderDetails.First().Quantity;

                            // Product and GRN are each optional on the detail; when absent, their
                            // result fields stay at default.
                            if (itemResult.SaleOrderDetails.First().Product != null)
                            {
                                searchResult.ProductID = itemResult.SaleOrderDetails.First().Product.ObjectID;
                                searchResult.ProductCode = itemResult.SaleOrderDetails.First().Product.ProductCode;
                                searchResult.ProductName = itemResult.SaleOrderDetails.First().Product.ProductName;
                                searchResult.SellingPrice = itemResult.SaleOrderDetails.First().Product.SellingPrice;
                                searchResult.CostPrice = itemResult.SaleOrderDetails.First().Product.CostPrice;
                                searchResult.TaxRate = itemResult.SaleOrderDetails.First().Product.TaxRate;
                            }

                            if (itemResult.SaleOrderDetails.First().GRN != null)
                            {
                                searchResult.GRNRef = itemResult.SaleOrderDetails.First().GRN.GRNReference;
                                searchResult.GRNDate = itemResult.SaleOrderDetails.First().GRN.CreatedDate;
                            }
                        }

                        // Built after all mapping so it uses whatever ProductCode was found. For
                        // code "PH1" and trackable number "356" it reads "PH1 - 356".
                        searchResult.ProductDescription = searchResult.ProductCode + " - " + searchResult.TrackableNo;

                        result.Add(searchResult);
                    }
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Resets the view. With isItemOnly false it also starts a new RepairOrder and resets the
        /// header, customer and user; with true it keeps the current RepairOrder object. Both modes
        /// then replace the order's item and charge arrays with empty arrays, empty ROItems and
        /// return every per-item field to its blank value. After either call there is no current
        /// item to map or save.
        /// </summary>
        void ClearDetails(bool isItemOnly)
        {
            if (!isItemOnly)
            {
                // Must be assigned before the array resets below, which write into
                // repairOrderView.RepairOrder.
                repairOrderView.RepairOrder = new RepairOrder();

                // -1 marks an order not yet saved and, for CustomerID, no customer chosen;
                // ValidateSave rejects any CustomerID that is not above 0.
                repairOrderView.RepairOrderID = -1;
                repairOrderView.RepairOrderRef = string.Empty;
                repairOrderView.RepairOrderDate = DateTime.Now;
                repairOrderView.IsExcludeVAT = false;
                repairOrderView.CustomerID = -1;
                repairOrderView.CustomerName = mCommon.TranslateText("Select Customer", "");
                // The placeholder is the same translated N/A text that SetCustomerSaleHistory
                // shows when the customer has no recorded sale.
                repairOrderView.CustomerLastSaleOrderDate = mCommon.TranslateText("N/A", "");
                repairOrderView.CustomerNoOfPreviousSales = 0;
                // A new order defaults to the logged-in employee; RepairOrderSelectByID later
                // overwrites these with the stored order's employee.
                repairOrderView.UserID = cSession.LogedInEmployeeID;
                repairOrderView.UserName = cSession.UserFullName;
                // With -1, the guards in MapItemDetails, SaveCurrentItemDetails and both supplier
                // list loaders skip their item work.
                repairOrderView.CurrentItemNo = -1;
            }

            // Empty arrays rather than null, so the loops over items and charges in
            // SaveRepairOrder, RepairOrderCheckOut and ValidateSave run zero times instead of
            // failing. In item-only mode this still drops every item of the order that was kept
            // above.
            repairOrderView.RepairOrder.RepairOrderItems = new RepairOrderItem[] { };
            repairOrderView.RepairOrder.RepairOrderCharges = new RepairOrderCharge[] { };
            repairOrderView.ROItems = new List<SaleSearchWithItemResult>();
            repairOrderView.SelectedRepairOrderItemID = -1;

            repairOrderView.ScanItemText = string.Empty;
            repairOrderView.SupplierID = -1;

            repairOrderView.DefectNotes = string.Empty;
            repairOrderView.OtherNotes = string.Empty;

            repairOrderView.IsItemNotExpectedFromCustomer = false;
            repairOrderView.ItemNotExpectedFromCustomerNotes = string.Empty;
            repairOrderView.IsItemReceivedFromCustomer = false;

            // Location and container IDs reset to 0. SaveCurrentItemDetails turns these into null
            // references, since it builds a ReferenceData only for IDs above 0.
            repairOrderView.CustomerItemReceivedLocationID =0;
            repairOrderView.CustomerItemReceivedContainerID = 0;
            repairOrderView.IsCustomerItemAllBoxItemReceived = false;
            repairOrderView.IsItemReturedToCustomer = false;
            // Only the date part of now is kept here, unlike the header RepairOrderDate above,
            // which keeps the time of day.
            repairOrderView.ItemReturedDateToCustomer = DateTime.Now.Date;
            repairOrderView.IsLoanPhoneIssued = false;
            repairOrderView.LoanPhoneProductID = -1;
            repairOrderView.LoanPhoneTrackableItemID = -1;
            repairOrderView.LoanPhoneDescription = string.Empty;
            repairOrderView.LoanPhoneSellingPriceText = string.Empty;
            repairOrderView.LoanPhoneScanText = string.Empty;
            // Deposit amounts reset to 0; MapItemDetails later reads the real values back from the
            // item.
            repairOrderView.LoanPhoneDeposit = 0;
            repairOrderView.IsLoanPhoneReturned = false;
            repairOrderView.LoanPhoneReceiveLocationID = 0;
            repairOrderView.LoanPhoneReceiveContainerID = 0;
            repairOrderView.LoanPhoneReturnDeposit = 0;
            repairOrderView.IsLoanPhoneNotExpected = false;
            repairOrderView.IsCustomerItemReplaced = false;
            repairOrderView.CustomerItemReplacedProductID = 0;
            repairOrderView.CustomerItemReplacedTrackableItemID = -1;
            repairOrderView.CustomerItemReplacedDescription = string.Empty;
            repairOrderView.CustomerItemReplacedSellingPriceText = string.Empty;
            repairOrderView.CustomerItemReplacedScanText = string.Empty;
            repairOrderView.IsCustomerRefunded = false;
            repairOrderView.IsCustomerRefundIssued = false;
            repairOrderView.CustomerRefundedAmount = 0;
            repairOrderView.IsCustomerCreditIssued = false;
            repairOrderView.CustomerCreditedAmount = 0;
            repairOrderView.IsRepairInHouse = false;
            repairOrderView.RepairInHouseLocationID = 0;
            repairOrderView.RepairInHouseContainerID = 0;
            repairOrderView.RepairInHouseCost = 0;
            repairOrderView.IsRepairInHouseItemRepaired = false;
            repairOrderView.RepairInHouseItemRepairedMovedLocationID = 0;
            repairOrderView.RepairInHouseItemRepairedMovedContainerID = 0;
            repairOrderView.RepairInHouseItemRepairedNote = string.Empty;
            repairOrderView.IsRepairInHouseItemNotRepaired = false;
            repairOrderView.RepairInHouseItemNotRepairedMovedLocationID = 0;
            repairOrderView.RepairInHouseItemNotRepairedMovedContainerID = 0;
            repairOrderView.RepairInHouseItemNotRepairedNote = string.Empty;
            repairOrderView.IsExternalRepair = false;
            repairOrderView.ExternalRepairSupplierID = 0;
            repairOrderView.ExternalRepairCost = 0;
            repairOrderView.IsExternalRepairItemRepaired = false;
            repairOrderView.ExternalRepairItemRepairedMovedLocationID = 0;
            repairOrderView.ExternalRepairItemRepairedMovedContainerID = 0;
            repairOrderView.ExternalRepairItemRepairedNote = string.Empty;
            repairOrderView.IsExternalRepairItemNotRepaired = false;
            repairOrderView.ExternalRepairItemNotRepairedMovedLocationID = 0;
            repairOrderView.ExternalRepairItemNotRepairedMovedContainerID = 0;
            repairOrderView.ExternalRepairItemNotRepairedNote = string.Empty;
            repairOrderView.IsSupplierItemReplaced = false;
            // Both -1 and 0 mean no supplier replacement product, because SaveCurrentItemDetails
            // builds one only for IDs above 0.
            repairOrderView.SupplierItemReplacedProductID = -1;
            repairOrderView.SupplierItemReplacedTrackableItemID = -1;
            repairOrderView.SupplierItemReplacedProductPrice = 0;
            repairOrderView.SupplierItemReplacedDescription = string.Empty;
            repairOrderView.SupplierItemReplacedProductPrice = 0;
            repairOrderView.SupplierItemReplacedSellingPriceText = string.Empty;
            repairOrderView.SupplierItemReplacedScanText = string.Empty;
            repairOrderView.SupplierItemReplacedMovedLocationID = 0;
            repairOrderView.SupplierItemReplacedContainerID = 0;
            repairOrderView.IsSupplierCredited = false;
            repairOrderView.SupplierCreditNoteID = -1;
            repairOrderView.SupplierCreditNoteReference = string.Empty;
            repairOrderView.SupplierReturnReference = string.Empty;
            repairOrderView.SupplierCreditedAmount = 0;
            // Zero totals let ValidateSave pass its pending deposit and return-deposit checks.
            repairOrderView.TotalDepositAmount = 0;
            repairOrderView.TotalReturnDepositAmount = 0;
        }

        /// <summary>
        /// Fills ExternalRepairSupplierList from SupplierListForRepair and picks DefaultSupplierID.
        /// A supplier already named on the current item but absent from that list is appended, with
        /// its name from cSession.SupplierList. A "&lt;&lt;Not Set&gt;&gt;" entry with ID 0 is put
        /// first unless an ID 0 is already present. Example: the model returns IDs 7 and 9 and the
        /// item's supplier is 12; the list becomes 0, 7, 9, 12 and the default is 12.
        /// </summary>
        public void LoadSupplierListWithItemDefault()
        {
            try
            {
                List<StockReferenceData> lstDefaultSupplierList = new List<StockReferenceData>();
                lstDefaultSupplierList = repairOrderModel.SupplierListForRepair();
                repairOrderView.DefaultSupplierID = 0;
                // A single repair supplier becomes the default and is not replaced by the item's
                // supplier below, which only fills a default that is still 0.
                if (lstDefaultSupplierList.Count == 1)
                {
                    repairOrderView.DefaultSupplierID = lstDefaultSupplierList[0].ID;
                }

                // Same guard as MapItemDetails: only a real current item can contribute its
                // supplier.
                if (repairOrderView.RepairOrder != null
                    && repairOrderView.RepairOrder.RepairOrderItems != null
                    && repairOrderView.RepairOrder.RepairOrderItems.Length > 0
                    && repairOrderView.CurrentItemNo >= 0)
                {
                    if (repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier != null
                        && repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID > 0)
                    {
                        // The name lookup indexes the first matching row directly, so a supplier
                        // ID absent from cSession.SupplierList throws here.
                        if (!lstDefaultSupplierList.Any(x => x.ID == repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID))
                        {
                            string name = cSession.SupplierList.Tables[0].Select("SupplierID = " + repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID)[0]["Name"].ToString();

                            lstDefaultSupplierList.Add(new StockReferenceData()
                            {
                                ID = repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID,
                                Name = name
                            });
                        }

                        if (repairOrderView.DefaultSupplierID == 0)
                        {
                            repairOrderView.DefaultSupplierID = repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID; ;
                        }
                    }
                }

                // Adds the placeholder only when no entry has ID 0, so it appears at most once, at
                // index 0 when it is added.
                if (!lstDefaultSupplierList.Any(x => x.ID == 0))
                {
                    lstDefaultSupplierList.Insert(0, new StockReferenceData()
                    {
                        ID = 0,
                        Name = mCommon.TranslateText("<<Not Set>>", "")
                    });
                }
                repairOrderView.ExternalRepairSupplierList = lstDefaultSupplierList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Works like LoadSupplierListWithItemDefault, and also guarantees the given supplierID a
        /// place in the list and uses it as the last fallback default. Default precedence is the
        /// only repair supplier when there is exactly one, then the current item's supplier, then
        /// supplierID. Example: the model returns 7 and 9, there is no item supplier and supplierID
        /// is 15; the list becomes 0, 15, 7, 9 and the default is 15.
        /// </summary>
        public void LoadSupplierListWithReplacementSupplier(int supplierID)
        {
            try
            {
                List<StockReferenceData> lstDefaultSupplierList = new List<StockReferenceData>();
                lstDefaultSupplierList = repairOrderModel.SupplierListForRepair();
                repairOrderView.DefaultSupplierID = 0;
                if (lstDefaultSupplierList.Count == 1)
                {
                    repairOrderView.DefaultSupplierID = lstDefaultSupplierList[0].ID;
                }

                if (repairOrderView.RepairOrder != null
                    && repairOrderView.RepairOrder.RepairOrderItems != null
                    && repairOrderView.RepairOrder.RepairOrderItems.Length > 0
                    && repairOrderView.CurrentItemNo >= 0)
                {
                    if (repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier != null
                        && repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID > 0)
                    {
                        if (!lstDefaultSupplierList.Any(x => x.ID == repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID))
                        {
                            string name = cSession.SupplierList.Tables[0].Select("SupplierID = " + repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID)[0]["Name"].ToString();

                            lstDefaultSupplierList.Add(new StockReferenceData()
                            {
                                ID = repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID,
                                Name = name
                            });
                        }

                        if (repairOrderView.DefaultSupplierID == 0)
                        {
                            repairOrderView.DefaultSupplierID = repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo].Supplier.ObjectID; ;
                        }
                    }
                }

                // Inserted at index 0 before the placeholder, which is inserted at 0 after it, so
                // this supplier ends up second. As above, its name must exist in
                // cSession.SupplierList or the row index throws.
                if (!lstDefaultSupplierList.Any(x => x.ID == supplierID))
                {
                    string name = cSession.SupplierList.Tables[0].Select("SupplierID = " + supplierID)[0]["Name"].ToString();

                    lstDefaultSupplierList.Insert(0, new StockReferenceData()
                    {
                        ID = supplierID,
                        Name = name
                    });
                }

                // Reached with 0 only when neither a single repair supplier nor the item's
                // supplier set a default.
                if (repairOrderView.DefaultSupplierID == 0)
                {
                    repairOrderView.DefaultSupplierID = supplierID;
                }

                if (!lstDefaultSupplierList.Any(x => x.ID == 0))
                {
                    lstDefaultSupplierList.Insert(0, new StockReferenceData()
                    {
                        ID = 0,
                        Name = mCommon.TranslateText("<<Not Set>>", "")
                    });
                }
                repairOrderView.ExternalRepairSupplierList = lstDefaultSupplierList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The list is created empty, so the ID test always succeeds and the result holds only the
        /// "&lt;&lt;Not Set&gt;&gt;" entry with ID 0. OnFormLoad calls this so
        /// ExternalRepairSupplierList holds at least that placeholder.
        /// </summary>
        void BindLookups()
        {
            try
            {
                List<StockReferenceData> lstDefaultSupplierList = new List<StockReferenceData>();

                if (!lstDefaultSupplierList.Any(x => x.ID == 0))
                {
                    lstDefaultSupplierList.Insert(0, new StockReferenceData()
                    {
                        ID = 0,
                        Name = mCommon.TranslateText("<<Not Set>>", "")
                    });
                }
                repairOrderView.ExternalRepairSupplierList = lstDefaultSupplierList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Copies the item at CurrentItemNo into the view's flat fields, the reverse of
        /// SaveCurrentItemDetails. The item keeps a single RepairCost, IsItemRepaired,
        /// IsItemNotRepaired, ItemMovedLocation, ItemMovedContainer and RepairNotes. These are
        /// shown under the in-house fields when IsRepairInHouse is set and under the external
        /// fields when IsExternalRepair is set, and the set not chosen is blanked. Without a
        /// current item it falls back to ClearDetails(true).
        /// </summary>
        void MapItemDetails()
        {
            if (repairOrderView.RepairOrder != null 
                && repairOrderView.RepairOrder.RepairOrderItems != null
                && repairOrderView.RepairOrder.RepairOrderItems.Length > 0
                && repairOrderView.CurrentItemNo >= 0)
            {
                // CurrentItemNo is checked only for being non-negative, so an index at or past the
                // array length throws IndexOutOfRangeException.
                RepairOrderItem pItem = repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo];

                repairOrderView.DefectNotes = pItem.DefectDescription;
                repairOrderView.OtherNotes = pItem.Notes;
                repairOrderView.IsItemNotExpectedFromCustomer = pItem.IsItemNotExpectedFromCustomer;
                repairOrderView.ItemNotExpectedFromCustomerNotes = pItem.ItemNotExpectedFromCustomerNotes;
                repairOrderView.IsItemReceivedFromCustomer = pItem.IsItemReceivedFromCustomer;

                // Null references become 0, and SaveCurrentItemDetails maps 0 back to null, so an
                // unset location survives a map and save unchanged.
                repairOrderView.CustomerItemReceivedLocationID = pItem.CustomerItemReceivedLocation == null ? 0 : pItem.CustomerItemReceivedLocation.ID;


                // Scan boxes are emptied on every item change, so text typed for the previous item
                // is not carried over.
                repairOrderView.CustomerItemReplacedScanText = "";
                repairOrderView.SupplierItemReplacedScanText = "";
                repairOrderView.SupplierCreditNoteReference = "";
                repairOrderView.LoanPhoneScanText = "";

                // if the location is not set in the repair order
                if(repairOrderView.CustomerItemReceivedLocationID <= 0)
                {
                    // The default is placed only in the view; it reaches the item when
                    // SaveCurrentItemDetails runs. It stays 0 when no location row is flagged as
                    // the default repair location.
                    repairOrderView.CustomerItemReceivedLocationID = GetDefaultReceiveLocationForRepairItem();
                }

                     
                repairOrderView.CustomerItemReceivedContainerID = pItem.CustomerItemReceivedContainer == null ? 0 : pItem.CustomerItemReceivedContainer.ID;
                repairOrderView.IsCustomerItemAllBoxItemReceived = pItem.IsCustomerItemAllBoxItemReceived;
                repairOrderView.IsItemReturedToCustomer = pItem.IsItemReturedToCustomer;
                // A return date is shown only for an item marked as returned; otherwise today's
                // date is offered.
                repairOrderView.ItemReturedDateToCustomer = pItem.IsItemReturedToCustomer ? pItem.ItemReturedDateToCustomer.Date : DateTime.Now.Date;

                repairOrderView.IsRepairInHouse = pItem.IsRepairInHouse;
                repairOrderView.RepairInHouseLocationID = pItem.RepairInHouseLocation == null ? 0 : pItem.RepairInHouseLocation.ID;
                repairOrderView.RepairInHouseContainerID = pItem.RepairInHouseContainer == null ? 0 : pItem.RepairInHouseContainer.ID;
                repairOrderView.IsExternalRepair = pItem.IsExternalRepair;
                repairOrderView.ExternalRepairSupplierID = (pItem.ExternalRepairSupplier == null ? 0 : pItem.ExternalRepairSupplier.ObjectID);

                // Example: IsRepairInHouse true, RepairCost 40 and IsItemRepaired true fill
                // RepairInHouseCost 40 and the repaired location, container and note. If
                // IsExternalRepair were also true, the external fields would show the same 40 and
                // the same location.
                if (pItem.IsRepairInHouse)
                {
                    repairOrderView.RepairInHouseCost = pItem.RepairCost;
                    repairOrderView.IsRepairInHouseItemRepaired = pItem.IsItemRepaired;
                    repairOrderView.IsRepairInHouseItemNotRepaired = pItem.IsItemNotRepaired;

                    // Repaired and not-repaired read the same ItemMovedLocation,
                    // ItemMovedContainer and RepairNotes; each set is filled only when its own
                    // flag is true and blanked otherwise.
                    if (pItem.IsItemRepaired)
                    {
                        repairOrderView.RepairInHouseItemRepairedMovedLocationID = pItem.ItemMovedLocation == null ? 0 : pItem.ItemMovedLocation.ID;
                        repairOrderView.RepairInHouseItemRepairedMovedContainerID = pItem.ItemMovedContainer == null ? 0 : pItem.ItemMovedContainer.ID;
                        repairOrderView.RepairInHouseItemRepairedNote = pItem.RepairNotes;
                    }
                    else
                    {
                        repairOrderView.RepairInHouseItemRepairedMovedLocationID = 0;
                        repairOrderView.RepairInHouseItemRepairedMovedContainerID = 0;
                        repairOrderView.RepairInHouseItemRepairedNote = "";
                    }

                    if (pItem.IsItemNotRepaired)
                    {
                        repairOrderView.RepairInHouseItemNotRepairedMovedLocationID = pItem.ItemMovedLocation == null ? 0 : pItem.ItemMovedLocation.ID;
                        repairOrderView.RepairInHouseItemNotRepairedMovedContainerID = pItem.ItemMovedContainer == null ? 0 : pItem.ItemMovedContainer.ID;
                        repairOrderView.RepairInHouseItemNotRepairedNote = pItem.RepairNotes;
                    }
                    else
                    {
                        repairOrderView.RepairInHouseItemNotRepairedMovedLocationID = 0;
                        repairOrderView.RepairInHouseItemNotRepairedMovedContainerID = 0;
                        repairOrderView.RepairInHouseItemNotRepairedNote = "";
                    }
                }
                else
                {
                    // In-house repair not chosen: all in-house fields are blanked, so values from
                    // a previously mapped item do not remain.
                    repairOrderView.RepairInHouseCost = 0;
                    repairOrderView.IsRepairInHouseItemRepaired = false;
                    repairOrderView.IsRepairInHouseItemNotRepaired = false;

                    repairOrderView.RepairInHouseItemRepairedMovedLocationID = 0;
                    repairOrderView.RepairInHouseItemRepairedMovedContainerID = 0;
                    repairOrderView.RepairInHouseItemNotRepairedMovedLocationID = 0;
                    repairOrderView.RepairInHouseItemNotRepairedMovedContainerID = 0;
                    repairOrderView.RepairInHouseItemRepairedNote = "";
                    repairOrderView.RepairInHouseItemNotRepairedNote = "";
                }

                // Mirrors the in-house block for the external fields, reading the same shared item
                // values.
                if (pItem.IsExternalRepair)
                {
                    repairOrderView.ExternalRepairCost = pItem.RepairCost;
                    repairOrderView.IsExternalRepairItemRepaired = pItem.IsItemRepaired;
                    repairOrderView.IsExternalRepairItemNotRepaired = pItem.IsItemNotRepaired;

                    if (pItem.IsItemRepaired)
                    {
                        repairOrderView.ExternalRepairItemRepairedMovedLocationID = pItem.ItemMovedLocation == null ? 0 : pItem.ItemMovedLocation.ID;
                        repairOrderView.ExternalRepairItemRepairedMovedContainerID = pItem.ItemMovedContainer == null ? 0 : pItem.ItemMovedContainer.ID;
                        repairOrderView.ExternalRepairItemRepairedNote = pItem.RepairNotes;
                    }
                    else
                    {
                        repairOrderView.ExternalRepairItemRepairedMovedLocationID = 0;
                        repairOrderView.ExternalRepairItemRepairedMovedContainerID = 0;
                        repairOrderView.ExternalRepairItemRepairedNote = "";
                    }

                    if (pItem.IsItemNotRepaired)
                    {
                        repairOrderView.ExternalRepairItemNotRepairedMovedLocationID = pItem.ItemMovedLocation == null ? 0 : pItem.ItemMovedLocation.ID;
                        repairOrderView.ExternalRepairItemNotRepairedMovedContainerID = pItem.ItemMovedContainer == null ? 0 : pItem.ItemMovedContainer.ID;
                        repairOrderView.ExternalRepairItemNotRepairedNote = pItem.RepairNotes;
                    }
                    else
                    {
                        repairOrderView.ExternalRepairItemNotRepairedMovedLocationID = 0;
                        repairOrderView.ExternalRepairItemNotRepairedMovedContainerID = 0;
                        repairOrderView.ExternalRepairItemNotRepairedNote = "";
                    }
                }
                else
                {
                    // External repair not chosen: the external fields are blanked, as for in-house
                    // above.
                    repairOrderView.ExternalRepairCost = 0;
                    repairOrderView.IsExternalRepairItemRepaired = false;
                    repairOrderView.IsExternalRepairItemNotRepaired = false;

                    repairOrderView.ExternalRepairItemRepairedMovedLocationID = 0;
                    repairOrderView.ExternalRepairItemRepairedMovedContainerID = 0;
                    repairOrderView.ExternalRepairItemNotRepairedMovedLocationID = 0;
                    repairOrderView.ExternalRepairItemNotRepairedMovedContainerID = 0;
                    repairOrderView.ExternalRepairItemRepairedNote = "";
                    repairOrderView.ExternalRepairItemNotRepairedNote = "";
                }

                // The replacement fields below are filled whenever a product is present, even when
                // IsSupplierItemReplaced is false.
                repairOrderView.IsSupplierItemReplaced = pItem.IsSupplierItemReplaced;
                if (pItem.SupplierItemReplacedProduct != null)
                {
                    repairOrderView.SupplierItemReplacedProductID = pItem.SupplierItemReplacedProduct.ObjectID;
                    repairOrderView.SupplierItemReplacedDescription = pItem.SupplierItemReplacedProduct.ProductDescription;
                    // Shows the currency symbol followed by the price with two decimals, and a
                    // product price of 0 falls back to the cached product price. Example: price 0,
                    // cached price 149.5 and symbol "$" show "$149.50". SaveCurrentItemDetails
                    // strips the symbol and parses this text back.
                    repairOrderView.SupplierItemReplacedSellingPriceText = cSession.CurrencySymbol + (pItem.SupplierItemReplacedProduct.SellingPrice == 0 ? GetSellingPriceForProduct(pItem.SupplierItemReplacedProduct.ObjectID).ToString("N2") : pItem.SupplierItemReplacedProduct.SellingPrice.ToString("N2"));
                    repairOrderView.SupplierItemReplacedProductPrice = pItem.SupplierItemReplacedProduct.CostPrice;
                    repairOrderView.SupplierItemReplacedMovedLocationID = pItem.SupplierItemReplacedMovedLocation == null ? 0 : pItem.SupplierItemReplacedMovedLocation.ID;
                    repairOrderView.SupplierItemReplacedContainerID = pItem.SupplierItemReplacedMovedContainer == null ? 0 : pItem.SupplierItemReplacedMovedContainer.ID;
                    repairOrderView.SupplierItemReplacedProductPrice = pItem.SupplierItemReplacedProduct == null ? 0 : pItem.SupplierItemReplacedProduct.CostPrice;
                    // A missing trackable item is shown as ID 0.
                    repairOrderView.SupplierItemReplacedTrackableItemID = (pItem.SupplierItemReplacedTrackableItem == null ? 0 : pItem.SupplierItemReplacedTrackableItem.ObjectID);

                    // The location comes from the trackable item's own Location when its ID is
                    // positive. Otherwise GetLocationByTrackableItemID looks it up in the cache
                    // and then through the model, giving 0 when neither finds it.
                    if (pItem.SupplierItemReplacedTrackableItem != null)
                    {
                        if (repairOrderView.SupplierItemReplacedTrackableItemID >= 0)
                        {
                            if (pItem.SupplierItemReplacedTrackableItem.Location == null || pItem.SupplierItemReplacedTrackableItem.Location.ID <= 0)
                            {
                                repairOrderView.SupplierItemReplacedLocationID = GetLocationByTrackableItemID(repairOrderView.SupplierItemReplacedTrackableItemID);
                            }
                            else
                            {
                                repairOrderView.SupplierItemReplacedLocationID = pItem.SupplierItemReplacedTrackableItem.Location.ID;
                            }
                        }
                        else
                        {
                            repairOrderView.SupplierItemReplacedLocationID = 0;
                        }
                    }
                    else
                    {
                        repairOrderView.SupplierItemReplacedLocationID = 0;
                    }
                }
                else
                {
                    // No replacement product: the product, trackable item, location and price
                    // fields go back to 0 and the texts to empty.
                    repairOrderView.SupplierItemReplacedProductID = 0;
                    repairOrderView.SupplierItemReplacedDescription = "";                    
                    repairOrderView.SupplierItemReplacedSellingPriceText = "";
                    repairOrderView.SupplierItemReplacedTrackableItemID = 0;
                    repairOrderView.SupplierItemReplacedMovedLocationID = 0;
                    repairOrderView.SupplierItemReplacedLocationID = 0;
                    repairOrderView.SupplierItemReplacedProductPrice = 0;
                }

                repairOrderView.IsSupplierCredited = pItem.IsSupplierCredited;
                // A missing credit note shows as ID 0. The typed reference comes from
                // SupplierReturnCreditNoteRef, which is separate from the credit note's own
                // InvoiceReference used below.
                repairOrderView.SupplierCreditNoteID = (pItem.SupplierCreditNote == null ? 0 : pItem.SupplierCreditNote.ObjectID);
                repairOrderView.SupplierCreditNoteReference = pItem.SupplierReturnCreditNoteRef;
                // The despatch reference, the amount and the credit note's InvoiceReference are
                // shown only for a credited item; otherwise they are blanked.
                if (repairOrderView.IsSupplierCredited)
                {
                    repairOrderView.SupplierReturnDespatchRef = pItem.SupplierReturnDespatchRef == null ? "" : pItem.SupplierReturnDespatchRef;
                    repairOrderView.SupplierCreditedAmount = pItem.SupplierCreditedAmount;

                    if(pItem.SupplierCreditNote != null && pItem.SupplierCreditNote.ObjectID > 0)
                    {
                        repairOrderView.SupplierReturnReference = pItem.SupplierCreditNote.InvoiceReference;
                    }
                    else
                    {
                        repairOrderView.SupplierReturnReference = string.Empty;
                    }
                }
                else
                {
                    repairOrderView.SupplierReturnDespatchRef = "";
                    repairOrderView.SupplierCreditedAmount = 0;
                    repairOrderView.SupplierReturnReference = "";
                    
                }

                repairOrderView.IsCustomerItemReplaced = pItem.IsCustomerItemReplaced;
                // Unlike the supplier replacement, these fields are filled only when
                // IsCustomerItemReplaced is set and a product exists; otherwise they are reset.
                if (repairOrderView.IsCustomerItemReplaced
                    && pItem.CustomerItemReplacedProduct != null)
                {
                    repairOrderView.CustomerItemReplacedDescription = pItem.CustomerItemReplacedProduct.ProductDescription;
                    repairOrderView.CustomerItemReplacedSellingPriceText = cSession.CurrencySymbol + (pItem.CustomerItemReplacedProduct.SellingPrice == 0 ? GetSellingPriceForProduct(pItem.CustomerItemReplacedProduct.ObjectID).ToString("N2") : pItem.CustomerItemReplacedProduct.SellingPrice.ToString("N2"));
                    repairOrderView.CustomerItemReplacedProductID = pItem.CustomerItemReplacedProduct.ObjectID;
                    repairOrderView.CustomerItemReplacedTrackableItemID = (pItem.CustomerItemReplacedTrackableItem == null ? 0 : pItem.CustomerItemReplacedTrackableItem.ObjectID);
                
                    // The location is resolved as for the supplier replacement: the trackable
                    // item's own location if positive, else the cache or model lookup. With no
                    // trackable item, CustomerItemReplacedLocationID is not assigned here.
                    if(pItem.CustomerItemReplacedTrackableItem != null)
                    {
                        if(pItem.CustomerItemReplacedTrackableItem.Location == null || pItem.CustomerItemReplacedTrackableItem.Location.ID <= 0)
                        {
                            repairOrderView.CustomerItemReplacedLocationID = GetLocationByTrackableItemID(repairOrderView.CustomerItemReplacedTrackableItemID);
                        }
                        else
                        {
                            repairOrderView.CustomerItemReplacedLocationID = pItem.CustomerItemReplacedTrackableItem.Location.ID;
                        }
                    }
                }
                else
                {
                    repairOrderView.CustomerItemReplacedDescription = "";
                    repairOrderView.CustomerItemReplacedSellingPriceText = "";
                    repairOrderView.CustomerItemReplacedProductID = 0;
                    repairOrderView.CustomerItemReplacedTrackableItemID = 0;
                    repairOrderView.CustomerItemReplacedLocationID = 0;
                }

                repairOrderView.IsCustomerRefunded = pItem.IsCustomerRefunded;
                repairOrderView.IsCustomerRefundIssued = pItem.IsCustomerRefundIssued;
                repairOrderView.CustomerRefundedAmount = pItem.CustomerRefundedAmount;
                repairOrderView.IsCustomerCreditIssued = pItem.IsCustomerCreditIssued;
                repairOrderView.CustomerCreditedAmount = pItem.CustomerCreditedAmount;

                repairOrderView.IsLoanPhoneIssued = pItem.IsLoanPhoneIssued;
                // Loan product fields are filled whenever a product is present, whatever
                // IsLoanPhoneIssued says. The price text follows the same symbol plus N2 rule and
                // falls back to the cached selling price when the product's price is 0.
                if (pItem.LoanPhoneProduct != null)
                {
                    repairOrderView.LoanPhoneDescription = pItem.LoanPhoneProduct.ProductDescription;
                    repairOrderView.LoanPhoneSellingPriceText = cSession.CurrencySymbol + (pItem.LoanPhoneProduct.SellingPrice == 0 ? GetSellingPriceForProduct(pItem.LoanPhoneProduct.ObjectID).ToString("N2") : pItem.LoanPhoneProduct.SellingPrice.ToString("N2"));
                    repairOrderView.LoanPhoneProductID = pItem.LoanPhoneProduct.ObjectID;
                    repairOrderView.LoanPhoneTrackableItemID = (pItem.LoanPhoneTrackableItem == null ? 0 : pItem.LoanPhoneTrackableItem.ObjectID);

                    if(pItem.LoanPhoneTrackableItem != null)
                    {
                        if(pItem.LoanPhoneTrackableItem.Location == null || pItem.LoanPhoneTrackableItem.Location.ID <= 0)
                        {
                            repairOrderView.LoanPhoneLocationID = GetLocationByTrackableItemID(repairOrderView.LoanPhoneTrackableItemID);
                        }
                        else
                        {
                            repairOrderView.LoanPhoneLocationID = pItem.LoanPhoneTrackableItem.Location.ID;
                        }
                    }
                }
                else
                {
                    repairOrderView.LoanPhoneDescription = "";
                    repairOrderView.LoanPhoneSellingPriceText = "";
                    repairOrderView.LoanPhoneProductID = 0;
                    repairOrderView.LoanPhoneTrackableItemID = 0;
                    repairOrderView.LoanPhoneLocationID = 0;
                }

                // The paid flags shown here are the ones RepairOrderSelectByID forces to true for
                // positive deposit amounts when the order is loaded.
                repairOrderView.LoanPhoneDeposit = pItem.LoanPhoneDeposit;
                repairOrderView.IsDepositPaid = pItem.IsDepositPaid;
                repairOrderView.IsLoanPhoneReturned = pItem.IsLoanPhoneReturned;
                repairOrderView.LoanPhoneReturnDeposit = pItem.LoanPhoneReturnDeposit;
                repairOrderView.IsDepositReturnPaid = pItem.IsDepositReturnPaid;
                repairOrderView.LoanPhoneReceiveLocationID = pItem.LoanPhoneReceiveLocation == null ? 0 : pItem.LoanPhoneReceiveLocation.ID;
                repairOrderView.LoanPhoneReceiveContainerID = pItem.LoanPhoneReceiveContainer == null ? 0 : pItem.LoanPhoneReceiveContainer.ID;
                repairOrderView.IsLoanPhoneNotExpected = pItem.IsLoanPhoneNotExpected;
                repairOrderView.IsAllowToIssueNewLoanItem = pItem.IsAllowToIssueNewLoanItem;

                // get repair info of the item
                RepairOrderSummaryInfo repairOrderSummaryInfo = repairOrderModel.RepairOrderSummaryInfoSelect(pItem.TrackableItem.ObjectID);
                // Requires pItem.TrackableItem to be non-null. When the model returns no summary,
                // NoOfRepairsDone keeps its previous value.
                if (repairOrderSummaryInfo != null)
                {
                    int noOfRepairsDone = repairOrderSummaryInfo.NoofTimesRepaired;

                    repairOrderView.NoOfRepairsDone = noOfRepairsDone;
                }
            }
            else
            {
                // With no order, no items or no current index, the item fields are cleared; as in
                // ClearDetails, this also empties the order's item and charge arrays.
                ClearDetails(true);
            }
        }

        /// <summary>
        /// Writes the view's flat fields into the item at CurrentItemNo, the reverse of
        /// MapItemDetails, and does nothing when there is no current item. Location, container and
        /// supplier IDs above 0 become new reference objects carrying only the ID, and 0 or below
        /// becomes null. The view's in-house and external field sets are folded back into the
        /// item's single RepairCost, repair flags, moved location, container and notes.
        /// </summary>
        void SaveCurrentItemDetails()
        {
            if (repairOrderView.RepairOrder != null
                && repairOrderView.RepairOrder.RepairOrderItems != null
                && repairOrderView.RepairOrder.RepairOrderItems.Length > 0
                && repairOrderView.CurrentItemNo >= 0)
            {
                RepairOrderItem pItem = repairOrderView.RepairOrder.RepairOrderItems[repairOrderView.CurrentItemNo];

                pItem.DefectDescription = repairOrderView.DefectNotes;
                pItem.Notes = repairOrderView.OtherNotes;
                pItem.IsItemNotExpectedFromCustomer = repairOrderView.IsItemNotExpectedFromCustomer;
                pItem.ItemNotExpectedFromCustomerNotes = repairOrderView.ItemNotExpectedFromCustomerNotes;
                pItem.IsItemReceivedFromCustomer = repairOrderView.IsItemReceivedFromCustomer;

                if (repairOrderView.CustomerItemReceivedContainerID > 0)
                {
                    // The new reference carries only the ID; any other data on the previous
                    // reference object is dropped.
                    pItem.CustomerItemReceivedContainer = new ReferenceData() { ID = repairOrderView.CustomerItemReceivedContainerID };
                }
                else
                {
                    pItem.CustomerItemReceivedContainer = null;
                }

                if (repairOrderView.CustomerItemReceivedLocationID > 0)
                {
                    pItem.CustomerItemReceivedLocation = new ReferenceData() { ID = repairOrderView.CustomerItemReceivedLocationID };
                }
                else
                {
                    pItem.CustomerItemReceivedLocation = null;
                }

                pItem.IsCustomerItemAllBoxItemReceived = repairOrderView.IsCustomerItemAllBoxItemReceived;
                pItem.IsItemReturedToCustomer = repairOrderView.IsItemReturedToCustomer;
                pItem.ItemReturedDateToCustomer = repairOrderView.ItemReturedDateToCustomer;

                pItem.IsRepairInHouse = repairOrderView.IsRepairInHouse;
                if (repairOrderView.RepairInHouseLocationID > 0)
                {
                    pItem.RepairInHouseLocation = new ReferenceData() { ID = repairOrderView.RepairInHouseLocationID };
                }
                else
                {
                    pItem.RepairInHouseLocation = null;
                }

                if (repairOrderView.RepairInHouseContainerID > 0)
                {
                    pItem.RepairInHouseContainer = new ReferenceData() { ID = repairOrderView.RepairInHouseContainerID };
                }
                else
                {
                    pItem.RepairInHouseContainer = null;
                }

                pItem.IsExternalRepair = repairOrderView.IsExternalRepair;
                if (repairOrderView.ExternalRepairSupplierID > 0)
                {
                    pItem.ExternalRepairSupplier = new Supplier() { ObjectID = repairOrderView.ExternalRepairSupplierID };
                }
                else
                {
                    pItem.ExternalRepairSupplier = null;
                }

                // Shared repair fields are reset first, so turning both repair modes off leaves no
                // cost, flag, location or note on the item.
                pItem.RepairCost = 0;
                pItem.IsItemRepaired = false;
                pItem.IsItemNotRepaired = false;
                pItem.ItemMovedLocation = null;
                pItem.ItemMovedContainer = null;
                pItem.RepairNotes = "";

                // When both modes are set, the external block below runs second and overwrites the
                // in-house values.
                if (pItem.IsRepairInHouse)
                {
                    pItem.RepairCost = repairOrderView.RepairInHouseCost;
                    pItem.IsItemRepaired = repairOrderView.IsRepairInHouseItemRepaired;
                    pItem.IsItemNotRepaired = repairOrderView.IsRepairInHouseItemNotRepaired;

                    // If both repaired and not repaired are ticked, the not-repaired block runs
                    // second and its location, container and note win. Example: repaired note
                    // "fixed", not-repaired note "no part", both flags set: RepairNotes ends as
                    // "no part". A moved location or container of 0 leaves the null set above.
                    if (pItem.IsItemRepaired)
                    {
                        if (repairOrderView.RepairInHouseItemRepairedMovedLocationID > 0)
                        {
                            pItem.ItemMovedLocation = new ReferenceData() { ID = repairOrderView.RepairInHouseItemRepairedMovedLocationID };
                        }

                        if (repairOrderView.RepairInHouseItemRepairedMovedContainerID > 0)
                        {
                            pItem.ItemMovedContainer = new ReferenceData() { ID = repairOrderView.RepairInHouseItemRepairedMovedContainerID };
                        }
                        pItem.RepairNotes = repairOrderView.RepairInHouseItemRepairedNote;
                    }

                    if (pItem.IsItemNotRepaired)
                    {
                        if (repairOrderView.RepairInHouseItemNotRepairedMovedLocationID > 0)
                        {
                            pItem.ItemMovedLocation = new ReferenceData() { ID = repairOrderView.RepairInHouseItemNotRepairedMovedLocationID };
                        }

                        if (repairOrderView.RepairInHouseItemNotRepairedMovedContainerID > 0)
                        {
                            pItem.ItemMovedContainer = new ReferenceData() { ID = repairOrderView.RepairInHouseItemNotRepairedMovedContainerID };
                        }
                        pItem.RepairNotes = repairOrderView.RepairInHouseItemNotRepairedNote;
                    }
                }

                // Same folding for the external fields; its RepairCost replaces any in-house cost
                // set above.
                if (pItem.IsExternalRepair)
                {
                    pItem.RepairCost = repairOrderView.ExternalRepairCost;
                    pItem.IsItemRepaired = repairOrderView.IsExternalRepairItemRepaired;
                    pItem.IsItemNotRepaired = repairOrderView.IsExternalRepairItemNotRepaired;

                    if (pItem.IsItemRepaired)
                    {
                        if (repairOrderView.ExternalRepairItemRepairedMovedLocationID > 0)
                        {
                            pItem.ItemMovedLocation = new ReferenceData() { ID = repairOrderView.ExternalRepairItemRepairedMovedLocationID };
                        }

                        if (repairOrderView.ExternalRepairItemRepairedMovedContainerID > 0)
                        {
                            pItem.ItemMovedContainer = new ReferenceData() { ID = repairOrderView.ExternalRepairItemRepairedMovedContainerID };
                        }

                        pItem.RepairNotes = repairOrderView.ExternalRepairItemRepairedNote;
                    }

                    if (pItem.IsItemNotRepaired)
                    {
                        if (repairOrderView.ExternalRepairItemNotRepairedMovedLocationID > 0)
                        {
                            pItem.ItemMovedLocation = new ReferenceData() { ID = repairOrderView.ExternalRepairItemNotRepairedMovedLocationID };
                        }

                        if (repairOrderView.ExternalRepairItemNotRepairedMovedContainerID > 0)
                        {
                            pItem.ItemMovedContainer = new ReferenceData() { ID = repairOrderView.ExternalRepairItemNotRepairedMovedContainerID };
                        }
                        pItem.RepairNotes = repairOrderView.ExternalRepairItemNotRepairedNote;
                    }
                }
                
                pItem.IsSupplierItemReplaced = repairOrderView.IsSupplierItemReplaced;
                // Both -1 and 0 mean no supplier replacement, and the product, trackable item,
                // moved location and container are then all cleared.
                if (repairOrderView.SupplierItemReplacedProductID > 0)
                {
                    // SellingPrice is read back from the display text. The currency symbol is
                    // removed, an empty remainder gives 0, and anything else goes through
                    // decimal.Parse under the current culture. So "$1,234.50" becomes 1234.50,
                    // while text that is not a number throws FormatException. The text must not be
                    // null; ClearDetails and MapItemDetails set it to empty strings, never null.
                    pItem.SupplierItemReplacedProduct = new Product() { 
                        ObjectID = repairOrderView.SupplierItemReplacedProductID,
                        ProductDescription = repairOrderView.SupplierItemReplacedDescription,
                        CostPrice = repairOrderView.SupplierItemReplacedProductPrice,
                        SellingPrice = string.IsNullOrEmpty(repairOrderView.SupplierItemReplacedSellingPriceText.Replace(cSession.CurrencySymbol, "")) ? 0 : decimal.Parse(repairOrderView.SupplierItemReplacedSellingPriceText.Replace(cSession.CurrencySymbol, ""))
                    };

                    if (repairOrderView.SupplierItemReplacedMovedLocationID > 0)
                    {
                        pItem.SupplierItemReplacedMovedLocation = new ReferenceData() { ID = repairOrderView.SupplierItemReplacedMovedLocationID };
                    }
                    else
                    {
                        pItem.SupplierItemReplacedMovedLocation = null;
                    }
                    if (repairOrderView.SupplierItemReplacedContainerID > 0)
                    {
                        pItem.SupplierItemReplacedMovedContainer = new ReferenceData() { ID = repairOrderView.SupplierItemReplacedContainerID };
                    }
                    else
                    {
                        pItem.SupplierItemReplacedMovedContainer = null;
                    }

                    // The trackable item is always built in this branch, even when its ID is 0 or
                    // -1. It carries the view's location ID and the trackable numbers the view
                    // holds in SupplierItemReplacedAddedTrackableNumbers.
                    pItem.SupplierItemReplacedTrackableItem = new TrackableItem() { ObjectID = repairOrderView.SupplierItemReplacedTrackableItemID, Location = new ReferenceData() { ID = repairOrderView.SupplierItemReplacedLocationID }, TrackableItemNumbers = repairOrderView.SupplierItemReplacedAddedTrackableNumbers };

                }
                else
                {
                    pItem.SupplierItemReplacedProduct = null;
                    pItem.SupplierItemReplacedTrackableItem = null;
                    pItem.SupplierItemReplacedMovedLocation = null;
                    pItem.SupplierItemReplacedMovedContainer = null;
                }

                pItem.IsSupplierCredited = repairOrderView.IsSupplierCredited;
                pItem.SupplierReturnCreditNoteRef = repairOrderView.SupplierCreditNoteReference;
                pItem.SupplierReturnDespatchRef = repairOrderView.SupplierReturnDespatchRef;
                // Reference precedence is a non-empty SupplierReturnReference first, else a
                // non-empty SupplierCreditNoteReference, else an invoice with only the ID. The
                // item always receives a non-null Invoice here, so ValidateSave's credit check is
                // decided by the reference and the amount. Example: an empty return reference and
                // credit note reference "CN5" give an invoice with InvoiceReference "CN5".
                if (string.IsNullOrEmpty(repairOrderView.SupplierReturnReference))
                {
                    pItem.SupplierCreditNote = !string.IsNullOrEmpty(repairOrderView.SupplierCreditNoteReference) ?
                        new Invoice { ObjectID = repairOrderView.SupplierCreditNoteID, InvoiceReference = repairOrderView.SupplierCreditNoteReference} :
                        new Invoice { ObjectID = repairOrderView.SupplierCreditNoteID };
                }
                else
                {
                    pItem.SupplierCreditNote = new Invoice { ObjectID = repairOrderView.SupplierCreditNoteID, InvoiceReference = repairOrderView.SupplierReturnReference}; 
                }
                
                pItem.SupplierCreditedAmount = repairOrderView.SupplierCreditedAmount;

                pItem.IsCustomerItemReplaced = repairOrderView.IsCustomerItemReplaced;
                // This test is >= 0, so a product ID of 0, the value ClearDetails leaves, still
                // produces a Product with ObjectID 0; only a negative ID clears the replacement.
                // The trackable item is kept only for an ID of 0 or above, and ClearDetails leaves
                // that ID at -1.
                if (repairOrderView.CustomerItemReplacedProductID >= 0)
                {
                    pItem.CustomerItemReplacedProduct = new Product() { 
                        ProductDescription = repairOrderView.CustomerItemReplacedDescription,
                        ObjectID = repairOrderView.CustomerItemReplacedProductID,
                        SellingPrice = string.IsNullOrEmpty(repairOrderView.CustomerItemReplacedSellingPriceText.Replace(cSession.CurrencySymbol, "")) ? 0 : decimal.Parse(repairOrderView.CustomerItemReplacedSellingPriceText.Replace(cSession.CurrencySymbol, ""))
                    };

                    if (repairOrderView.CustomerItemReplacedTrackableItemID >= 0)
                    {
                        pItem.CustomerItemReplacedTrackableItem = new TrackableItem()
                        {
                            ObjectID = repairOrderView.CustomerItemReplacedTrackableItemID,
                            Location = new ReferenceData() { ID = repairOrderView.CustomerItemReplacedLocationID }
                        };
                    }
                    else
                    {
                        pItem.CustomerItemReplacedTrackableItem = null;
                    }
                }
                else
                {
                    pItem.CustomerItemReplacedProduct = null;
                    pItem.CustomerItemReplacedTrackableItem = null;
                }

                pItem.IsCustomerRefunded = repairOrderView.IsCustomerRefunded;
                pItem.IsCustomerRefundIssued = repairOrderView.IsCustomerRefundIssued;
                pItem.CustomerRefundedAmount = repairOrderView.CustomerRefundedAmount;
                pItem.IsCustomerCreditIssued = repairOrderView.IsCustomerCreditIssued;
                pItem.CustomerCreditedAmount = repairOrderView.CustomerCreditedAmount;

                pItem.IsLoanPhoneIssued = repairOrderView.IsLoanPhoneIssued;
                // The loan product needs an ID above 0, while its trackable item is kept for any
                // ID of 0 or above.
                if (repairOrderView.LoanPhoneProductID > 0)
                {
                    pItem.LoanPhoneProduct = new Product() { 
                        ProductDescription = repairOrderView.LoanPhoneDescription,
                        ObjectID = repairOrderView.LoanPhoneProductID,
                        SellingPrice = string.IsNullOrEmpty(repairOrderView.LoanPhoneSellingPriceText.Replace(cSession.CurrencySymbol, "")) ? 0 : decimal.Parse(repairOrderView.LoanPhoneSellingPriceText.Replace(cSession.CurrencySymbol, ""))
                    };

                    if (repairOrderView.LoanPhoneTrackableItemID >= 0)
                    {
                        pItem.LoanPhoneTrackableItem = new TrackableItem()
                        {
                            ObjectID = repairOrderView.LoanPhoneTrackableItemID,
                            Location = new ReferenceData() { ID = repairOrderView.LoanPhoneLocationID}
                        };
                    }
                    else
                    {
                        pItem.LoanPhoneTrackableItem = null;
                    }
                }
                else
                {
                    pItem.LoanPhoneProduct = null;
                    pItem.LoanPhoneTrackableItem = null;
                }

                pItem.LoanPhoneDeposit = repairOrderView.LoanPhoneDeposit;
                pItem.IsDepositPaid = repairOrderView.IsDepositPaid;
                pItem.IsLoanPhoneReturned = repairOrderView.IsLoanPhoneReturned;
                pItem.LoanPhoneReturnDeposit = repairOrderView.LoanPhoneReturnDeposit;
                pItem.IsDepositReturnPaid = repairOrderView.IsDepositReturnPaid;

                pItem.IsAllowToIssueNewLoanItem = repairOrderView.IsAllowToIssueNewLoanItem;

                // Receive location and container follow the same above-0-or-null rule;
                // ValidateSave later requires a non-null receive location for a returned loan
                // item.
                if (repairOrderView.LoanPhoneReceiveLocationID > 0)
                {
                    pItem.LoanPhoneReceiveLocation = new ReferenceData() { ID = repairOrderView.LoanPhoneReceiveLocationID };
                }
                else
                {
                    pItem.LoanPhoneReceiveLocation = null;
                }

                if (repairOrderView.LoanPhoneReceiveContainerID > 0)
                {
                    pItem.LoanPhoneReceiveContainer = new ReferenceData() { ID = repairOrderView.LoanPhoneReceiveContainerID };
                }
                else
                {
                    pItem.LoanPhoneReceiveContainer = null;
                }
                pItem.IsLoanPhoneNotExpected = repairOrderView.IsLoanPhoneNotExpected;
            }
        }
         /// <summary>
         /// Loads the customer for the view's CustomerID into SaleCustomer; the ID must be set on
         /// the view first.
         /// </summary>
         void CustomerSelectByID()
        {
            repairOrderView.SaleCustomer = repairOrderModel.CustomerSelectByID(repairOrderView.CustomerID);
        }

        /// <summary>
        /// Shows the customer's last sale date and the number of earlier sales. A last sale date
        /// whose dd/MM/yyyy text equals 01/01/0001, the default DateTime, is shown as the
        /// translated N/A, and any other date uses a three-letter month. A null history leaves both
        /// fields as they were.
        /// </summary>
        void SetCustomerSaleHistory()
        {
            Calritro.View.Common.wsCustomerAPI.CustomerSalesHistory customerSaleHistory = repairOrderModel.CustomerSalesHistoryByID(repairOrderView.CustomerID);
            if (customerSaleHistory != null)
            {
                repairOrderView.CustomerLastSaleOrderDate = customerSaleHistory.LastSalesDate.ToString("dd/MM/yyyy") == "01/01/0001"? 
                    mCommon.TranslateText("N/A", "") : customerSaleHistory.LastSalesDate.ToString("dd/MMM/yyyy");

                repairOrderView.CustomerNoOfPreviousSales = customerSaleHistory.NoOfPreviousSales;
            }
        }

        /// <summary>
        /// Loads the order whose ID is on the view, stores it as RepairOrderBeforeModify even when
        /// null and copies the header onto the view. ROItems is rebuilt with one row per
        /// RepairOrderItem in the same order, so a row's index matches its item's index, and
        /// CurrentItemNo is set to 0. Both are left untouched when the order has no items, and a
        /// null order leaves the other view fields unchanged.
        /// </summary>
        void RepairOrderSelectByID()
        {
            RepairOrder repairOrder = null;
            try
            {
                repairOrder = repairOrderModel.RepairOrderByID(repairOrderView.RepairOrderID);
                repairOrderView.RepairOrderBeforeModify = repairOrder;
                if (repairOrder != null)
                {
                    repairOrderView.RepairOrderDate = repairOrder.OrderDate;
                    repairOrderView.RepairOrderRef = repairOrder.OrderReference;
                    repairOrderView.IsExcludeVAT = repairOrder.IsExcludeVAT;
                    repairOrderView.UserID = repairOrder.EmployeeID;
                    repairOrderView.UserName = repairOrder.EmployeeName;
                    repairOrderView.RepairOrder = repairOrder;

                    if (repairOrder.Customer != null)
                    {
                        // A stored order without a customer leaves the view's CustomerID as it
                        // was.
                        repairOrderView.CustomerID = repairOrder.Customer.ObjectID;                        
                    }

                    if (repairOrder.RepairOrderItems != null
                        && repairOrder.RepairOrderItems.Length > 0)
                    {
                        List<SaleSearchWithItemResult> lstSaleSearchItemResult = new List<SaleSearchWithItemResult>();

                        foreach (RepairOrderItem repairOrderItem in repairOrder.RepairOrderItems)
                        {
                            // A positive deposit or return deposit forces the matching paid flag
                            // to true, and a zero amount leaves the flag as loaded. Example:
                            // LoanPhoneDeposit 25 sets IsDepositPaid.
                            if(repairOrderItem.LoanPhoneDeposit > 0)
                            {
                                repairOrderItem.IsDepositPaid = true;
                            }
                            if (repairOrderItem.LoanPhoneReturnDeposit > 0)
                            {
                                repairOrderItem.IsDepositReturnPaid = true;
                            }

                            SaleSearchWithItemResult result = new SaleSearchWithItemResult();
                            // An item linked to a sale order is flattened the same way
                            // ROItemSearch flattens search results, again from the first sale
                            // detail only.
                            if (repairOrderItem.SaleOrder != null)
                            {
                                var itemResult = repairOrderItem.SaleOrder;
                                result.SaleOrderRef = itemResult.OrderReference;
                                result.SaleOrderID = itemResult.ObjectID;
                                result.ChannelID = itemResult.ChannelID;
                                result.SaleDate = itemResult.SaleDate;
                                result.TrackableNo = itemResult.TrackableNo;
                                result.InvoiceID = itemResult.InvoiceID;
                                result.InvoiceRef = itemResult.InvoiceReference;
                                result.TrackableItemID = itemResult.TrackableItemID;
                                result.SalePerson = itemResult.ContactPerson;
                                result.WarrantyNote = itemResult.WarrantyNote;

                                if (itemResult.Supplier != null)
                                {
                                    result.SupplierID = itemResult.Supplier.ObjectID;
                                }

                                if (itemResult.Customer != null)
                                {
                                    result.CustomerID = itemResult.Customer.ObjectID;
                                    result.CustomerCode = itemResult.Customer.Reference;

                                    // Same naming rule as in ROItemSearch: TypeID 2 uses
                                    // CompanyName, and other types use the primary or first
                                    // contact.
                                    if (itemResult.Customer.TypeID == 2)
                                    {
                                        result.CustomerName = itemResult.Customer.CompanyName;
                                    }
                                    else
                                    {
                                        if (itemResult.Customer.Contacts != null
                                            && itemResult.Customer.Contacts.Length > 0)
                                        {
                                            Contact pContact = itemResult.Customer.Contacts.Where(x => x.IsPrimaryContact).FirstOrDefault() ?? itemResult.Customer.Contacts.First();

                                            if (pContact.Title != null)
                                            {
                                                result.CustomerName = (pContact.Title.Name + ' ' + pContact.FirstName + ' ' + pContact.LastName).Trim();
                                            }
                                            else
                                            {
                                                result.CustomerName = (pContact.FirstName + ' ' + pContact.LastName).Trim();
                                            }
                                        }
                                    }
                                }

                                if (itemResult.SaleOrderDetails != null && itemResult.SaleOrderDetails.Count() > 0)
                                {
                                    result.Quantity = itemResult.SaleOrderDetails.First().Quantity;
                                    result.SaleOrderDetailID = itemResult.SaleOrderDetails.First().ObjectID;
                                    result.ConnectionComponentID = itemResult.SaleOrderDetails.First().ConnectionComponentID;
                                    result.ConnectionID = itemResult.SaleOrderDetails.First().ConnectionID;
                                    result.IsMandatoryConnection = itemResult.SaleOrderDetails.First().IsMandatoryConnection;
                                    result.IsSimCard = itemResult.SaleOrderDetails.First().IsSimCard;
                                    result.InsuredBy = itemResult.SaleOrderDetails.First().Note;                                    

                                    if (itemResult.SaleOrderDetails.First().Product != null)
                                    {
                                        result.ProductID = itemResult.SaleOrderDetails.First().Product.ObjectID;
                                        result.ProductCode = itemResult.SaleOrderDetails.First().Product.ProductCode;
                                        result.ProductName = itemResult.SaleOrderDetails.First().Product.ProductName;
                                        result.SellingPrice = itemResult.SaleOrderDetails.First().Product.SellingPrice;
                                        result.CostPrice = itemResult.SaleOrderDetails.First().Product.CostPrice;
                                        result.TaxRate = itemResult.SaleOrderDetails.First().Product.TaxRate;
                                    }

                                    if (itemResult.SaleOrderDetails.First().GRN != null)
                                    {
                                        result.GRNRef = itemResult.SaleOrderDetails.First().GRN.GRNReference;
                                        result.GRNDate = itemResult.SaleOrderDetails.First().GRN.CreatedDate;
                                    }
                                }
                                else
                                {
                                    // to show item description for items without any sale order
                                    result.ProductID = repairOrderItem.Product.ObjectID;
                                    result.ProductCode = repairOrderItem.Product.ProductCode;
                                    result.ProductName = repairOrderItem.Product.ProductName;
                                    // Needs at least one trackable number on the item, or the
                                    // index throws.
                                    result.TrackableNo = repairOrderItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                                    result.TrackableItemID = repairOrderItem.TrackableItem.ObjectID;
                                    
                                }
                                result.ProductDescription = result.ProductCode + " - " + result.TrackableNo;
                                // Replaces the item's trackable numbers with one entry holding
                                // result.TrackableNo. For an item with sale details, the sale
                                // order's TrackableNo is therefore what the item carries
                                // afterwards.
                                repairOrderItem.TrackableItem.TrackableItemNumbers = new TrackableItemNumber[] { new TrackableItemNumber()
                                {
                                TrackableNumber = result.TrackableNo
                                }, };
                            }
                            else
                            {
                                // Without a sale order, the row is built from the item's own
                                // product and first trackable number, and both must be present.
                                result.ProductDescription = repairOrderItem.Product.ProductCode + " - " + repairOrderItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;

                                result.TrackableNo = repairOrderItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                                result.TrackableItemID = repairOrderItem.TrackableItem.ObjectID;
                                result.ProductID = repairOrderItem.Product.ObjectID;
                                result.ProductCode = repairOrderItem.Product.ProductCode;
                                result.ProductName = repairOrderItem.Product.ProductName;
                            }
                            lstSaleSearchItemResult.Add(result);

                        }
                        // This method does not call MapItemDetails, so the item fields show the
                        // new first item only after OnSelectedItemChange runs.
                        repairOrderView.ROItems = lstSaleSearchItemResult;
                        repairOrderView.CurrentItemNo = 0;
                    }
                }
            }
            catch (Exception ex)
            {                
                throw ex;
            }
        }

        /// <summary>
        /// Copies the header from the view into repairOrderView.RepairOrder and marks the order and
        /// each item and charge as Add when its ObjectID is 0 or below, else Update. It then sends
        /// the order to RepairOrderModel.Save. It calls neither SaveCurrentItemDetails nor
        /// ValidateSave, so the caller runs those first. After a non-null result it updates the
        /// reference and deposit payments on the view, prints a token if asked, and refreshes
        /// inventory and the cached replacement products.
        /// </summary>
        RepairOrder SaveRepairOrder()
        {
            RepairOrder repairOrder = null;
            try
            {
                repairOrder = repairOrderView.RepairOrder;
                repairOrder.OrderDate = repairOrderView.RepairOrderDate;
                repairOrder.EmployeeID = repairOrderView.UserID;
                repairOrder.IsExcludeVAT = repairOrderView.IsExcludeVAT;
                if (repairOrder.Customer == null)
                {
                    repairOrder.Customer = new Customer();
                }
                // The view's CustomerID is written over whatever customer the order had; a newly
                // created Customer gets only the ID.
                repairOrder.Customer.ObjectID = repairOrderView.CustomerID;

                // Currency and site always come from the session at save time, not from the loaded
                // order.
                repairOrder.Currency = new ReferenceData() { ID = cSession.CurrencyID };

                repairOrder.Site = new ReferenceData() { ID = cSession.LogedInSiteID };

                // 0 or below means not yet stored, the same rule used for items and charges below;
                // the user stamp goes to CreatedUserID or LastUpdatedUserID to match.
                if (repairOrder.ObjectID <= 0)
                {
                    repairOrder.ObjectState = ObjectState.Add;
                    repairOrder.CreatedUserID = cSession.LogedInEmployeeID;
                }
                else
                {
                    repairOrder.ObjectState = ObjectState.Update;
                    repairOrder.LastUpdatedUserID = cSession.LogedInEmployeeID;
                }

                List<int> lstProductIds = new List<int>();

                foreach (RepairOrderItem roItem in repairOrderView.RepairOrder.RepairOrderItems)
                {
                    if (roItem.ObjectID <= 0)
                    {
                        roItem.ObjectState = ObjectState.Add;
                        roItem.CreatedUserID = cSession.LogedInEmployeeID;
                    }
                    else
                    {
                        roItem.ObjectState = ObjectState.Update;
                        roItem.LastUpdatedUserID = cSession.LogedInEmployeeID;
                    }

                    if (roItem.SaleOrder != null
                        && roItem.SaleOrder.SaleOrderDetails != null
                        && roItem.SaleOrder.SaleOrderDetails.Length > 0)
                    {
                        // Matches the item to its ROItems row by product and trackable item ID,
                        // takes the first match, and copies that row's CostPrice into the first
                        // sale detail's ProductCost. roItem.Product and roItem.TrackableItem must
                        // be non-null, and with no matching row the cost is left alone.
                        SaleSearchWithItemResult result = repairOrderView.ROItems.Where(x => 
                            x.ProductID == roItem.Product.ObjectID
                            && x.TrackableItemID == roItem.TrackableItem.ObjectID
                        ).FirstOrDefault();

                        if (result != null)
                        {
                            roItem.SaleOrder.SaleOrderDetails[0].ProductCost = result.CostPrice;
                        }
                    }

                    // Collected so UpdateProductCache can refresh these products after a
                    // successful save; duplicate IDs are passed as they are.
                    if (roItem.SupplierItemReplacedProduct != null
                        && roItem.SupplierItemReplacedProduct.ObjectID > 0)
                    {
                        lstProductIds.Add(roItem.SupplierItemReplacedProduct.ObjectID);
                    }
                }

                foreach (RepairOrderCharge roCharge in repairOrderView.RepairOrder.RepairOrderCharges)
                {
                    if (roCharge.ObjectID <= 0)
                    {
                        roCharge.ObjectState = ObjectState.Add;
                        roCharge.CreatedUserID = cSession.LogedInEmployeeID;
                    }
                    else
                    {
                        roCharge.ObjectState = ObjectState.Update;
                        roCharge.LastUpdatedUserID = cSession.LogedInEmployeeID;
                    }
                }

                // Deposit payments travel on the order, and the model's values are copied back to
                // the view after the save.
                repairOrder.DipositPayment = repairOrderView.DipositPayment;
                repairOrder.ReturnDipositPayment = repairOrderView.ReturnDipositPayment;
                // The returned order replaces the local variable and becomes
                // RepairOrderBeforeModify even when null; OnSave treats null as a failed save.
                repairOrder = repairOrderModel.Save(repairOrder);
                repairOrderView.RepairOrderBeforeModify = repairOrder;

                if (repairOrder != null)
                {
                    repairOrderView.RepairOrderRef = repairOrder.OrderReference;
                    repairOrderView.DipositPayment = repairOrder.DipositPayment;
                    repairOrderView.ReturnDipositPayment = repairOrder.ReturnDipositPayment;
                    // Token printing happens only after a non-null save result, so it uses the
                    // stored order's ObjectID.
                    if (repairOrderView.IsNeededToPrintToken)
                    {
                        PrintToken(repairOrder.ObjectID);
                    }

                    // Runs only after a successful save; a null result skips printing and both
                    // refreshes.
                    repairOrderModel.GetLatestInventoryAndTrackableItems();

                    if (lstProductIds != null && lstProductIds.Count > 0)
                    {
                        repairOrderModel.UpdateProductCache(lstProductIds.ToArray());
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return repairOrder;
        }

        /// <summary>
        /// Prepares the header, items and charges as SaveRepairOrder does, and also builds a new
        /// SaleOrder from every charge that has no SaleOrderDetailID yet. Each such charge becomes
        /// one detail line. Some charge types also attach trackable items, and types 3 and 5 may
        /// add a pair of zero-priced lines and a Connection. RepairOrderModel.Checkout then stores
        /// everything, after which an invoice and a token may be printed.
        /// </summary>
        RepairOrder RepairOrderCheckOut()
        {
            RepairOrder repairOrder = null;
            SaleOrder saleOrder = null;

            List<SaleOrderDetail> saleOrderDetails = new List<SaleOrderDetail>();
            List<Connection> connections = new List<Connection>();
            // Reset first, so a value from an earlier checkout does not remain when no invoice
            // prints this time.
            repairOrderView.IsNeededToPrintInvoiceWithoutCustomizable = false;
            try
            {
                repairOrder = repairOrderView.RepairOrder;
                repairOrder.OrderDate = repairOrderView.RepairOrderDate;
                repairOrder.EmployeeID = repairOrderView.UserID;
                repairOrder.IsExcludeVAT = repairOrderView.IsExcludeVAT;
                if (repairOrder.Customer == null)
                {
                    repairOrder.Customer = new Customer();
                }
                repairOrder.Customer.ObjectID = repairOrderView.CustomerID;

                repairOrder.Currency = new ReferenceData() { ID = cSession.CurrencyID };

                repairOrder.Site = new ReferenceData() { ID = cSession.LogedInSiteID };

                if (repairOrder.ObjectID <= 0)
                {
                    repairOrder.ObjectState = ObjectState.Add;
                    repairOrder.CreatedUserID = cSession.LogedInEmployeeID;
                }
                else
                {
                    repairOrder.ObjectState = ObjectState.Update;
                    repairOrder.LastUpdatedUserID = cSession.LogedInEmployeeID;
                }

                foreach (RepairOrderItem roItem in repairOrderView.RepairOrder.RepairOrderItems)
                {
                    if (roItem.ObjectID <= 0)
                    {
                        roItem.ObjectState = ObjectState.Add;
                        roItem.CreatedUserID = cSession.LogedInEmployeeID;
                    }
                    else
                    {
                        roItem.ObjectState = ObjectState.Update;
                        roItem.LastUpdatedUserID = cSession.LogedInEmployeeID;
                    }

                    if (roItem.SaleOrder != null
                        && roItem.SaleOrder.SaleOrderDetails != null
                        && roItem.SaleOrder.SaleOrderDetails.Length > 0)
                    {
                        SaleSearchWithItemResult result = repairOrderView.ROItems.Where(x =>
x.ProductID == roItem.Product.ObjectID
&& x.TrackableItemID == roItem.TrackableItem.ObjectID
).FirstOrDefault();

                        if (result != null)
                        {
                            roItem.SaleOrder.SaleOrderDetails[0].ProductCost = result.CostPrice;
                        }
                    }
                }

                // Running totals of the new charge lines only; the connection lines added below
                // are zero-priced and do not change them.
                decimal Tax = 0;
                decimal Amount = 0;

                foreach (RepairOrderCharge roCharge in repairOrderView.RepairOrder.RepairOrderCharges)
                {
                    if (roCharge.ObjectID <= 0)
                    {
                        roCharge.ObjectState = ObjectState.Add;
                        roCharge.CreatedUserID = cSession.LogedInEmployeeID;
                    }
                    else
                    {
                        roCharge.ObjectState = ObjectState.Update;
                        roCharge.LastUpdatedUserID = cSession.LogedInEmployeeID;
                    }

                    // Charges that already carry a SaleOrderDetailID produce no line here.
                    if (roCharge.SaleOrderDetailID <= 0)
                    {
                        SaleOrderDetail saleOrderDetail = new SaleOrderDetail();
                        saleOrderDetail.Product = roCharge.Product;
                        saleOrderDetail.Product.ProductName = roCharge.Product.ProductDescription;
                        // A negative charge becomes quantity -1 with a positive price, and both
                        // totals go down. For a decimal TaxRate, price -20 at rate 20 gives
                        // SellingPrice 20, TaxAmount 4, Tax -4 and Amount -24, while price 50 at
                        // rate 20 gives TaxAmount 10, Tax +10 and Amount +60.
                        if (roCharge.Price < 0)
                        {
                            saleOrderDetail.Quantity = -1;
                            saleOrderDetail.SellingPrice = roCharge.Price * -1;
                            saleOrderDetail.TaxAmount  = saleOrderDetail.SellingPrice * (roCharge.TaxRate/100);
                            Tax = Tax + (saleOrderDetail.TaxAmount * -1);
                            Amount = Amount + (saleOrderDetail.SellingPrice + saleOrderDetail.TaxAmount) * -1;
                        }
                        else
                        {
                             saleOrderDetail.Quantity = 1;
                            saleOrderDetail.SellingPrice = roCharge.Price;
                            saleOrderDetail.TaxAmount = saleOrderDetail.SellingPrice * (roCharge.TaxRate / 100);
                            Tax = Tax + saleOrderDetail.TaxAmount;
                            Amount = Amount + saleOrderDetail.SellingPrice + saleOrderDetail.TaxAmount;
                        }
                        saleOrderDetail.Product.CostPrice = roCharge.Cost;
                        saleOrderDetail.TaxRate = roCharge.TaxRate;
                        saleOrderDetail.Product.TaxRate = roCharge.TaxRate;
                        saleOrderDetail.ObjectState = ObjectState.Add;
                        saleOrderDetail.CreatedUserID = cSession.LogedInEmployeeID;
                        // Each line records the charge it came from through RepairOrderChargeID.
                        saleOrderDetail.RepairOrderChargeID = roCharge.ObjectID;

                        // For TypeID 2, the line carries the customer replacement trackable item
                        // of the item the charge points to, with ItemStatus set to ID 3. It links
                        // that item's first sale detail when there is one, else 0. The charge's
                        // RepairOrderItemID must match an item, since the FirstOrDefault result is
                        // used without a null check.
                        if (roCharge.TypeID == 2)
                        {
                            TrackableItem trackableItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().CustomerItemReplacedTrackableItem;
                            trackableItem.ItemStatus = new ReferenceData() { ID = 3 };
                            saleOrderDetail.TrackableItems = new TrackableItem[] { trackableItem };
                            if (repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder != null
                                && repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails != null
                                && repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails.Length > 0)
                            {
                                saleOrderDetail.ExistingSaleOrderDetailID = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails[0].ObjectID;
                            }
                            else
                            {
                                saleOrderDetail.ExistingSaleOrderDetailID = 0;
                            }
                        }

                        // TypeID 3 attaches the repaired item's own trackable item and forces
                        // quantity -1, whatever the price sign chose; the totals above still
                        // follow the sign. It reads the first sale detail without checks, so the
                        // item must have a sale order with at least one detail.
                        if (roCharge.TypeID == 3)
                        {
                            TrackableItem trackableItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().TrackableItem;
                            trackableItem.ItemStatus = new ReferenceData() { ID = 3 };
                            saleOrderDetail.TrackableItems = new TrackableItem[] { trackableItem };
                            saleOrderDetail.Quantity = -1;
                            saleOrderDetail.ExistingSaleOrderDetailID = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails[0].ObjectID;
                        }

                        // TypeID 5 is handled like TypeID 3 but falls back to 0 when the item has
                        // no sale detail.
                        if (roCharge.TypeID == 5)
                        {
                            TrackableItem trackableItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().TrackableItem;
                            trackableItem.ItemStatus = new ReferenceData() { ID = 3 };
                            saleOrderDetail.TrackableItems = new TrackableItem[] { trackableItem };
                            saleOrderDetail.Quantity = -1;
                            if (repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder != null
                                && repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails != null
                                && repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails.Length > 0)
                            {
                                saleOrderDetail.ExistingSaleOrderDetailID = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().SaleOrder.SaleOrderDetails[0].ObjectID;
                            }
                            else
                            {
                                saleOrderDetail.ExistingSaleOrderDetailID = 0;
                            }
                        }
                        // The charge's own line is added before any connection lines below, so it
                        // is kept even when a continue skips those.
                        saleOrderDetails.Add(saleOrderDetail);

                        // For TypeID 5, a non-mandatory connection on the item's ROItems row may
                        // add two zero-priced lines, quantity -1 then +1, for the product in the
                        // row GetTariffOrHandsetCC returns, plus a Connection. Each line gets a
                        // fresh GUID string as its ProductDescription. The Connection's tariff
                        // product carries those same two strings as Make and Model.
                        if (roCharge.TypeID == 5)
                        {
                            var roItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault();
                            SaleSearchWithItemResult result = repairOrderView.ROItems.Where(x =>
                            x.ProductID == roItem.Product.ObjectID
                            && x.TrackableItemID == roItem.TrackableItem.ObjectID
                           ).FirstOrDefault();

                            if (result != null
                                && !result.IsMandatoryConnection
                                && result.ConnectionComponentID > 0
                                && result.ConnectionID > 0)
                            {
                                // Lines are added only when the item's product has product type 1
                                // and the returned row exists and is active. Otherwise continue
                                // moves to the next charge, which skips nothing else here because
                                // the TypeID 3 block below cannot apply to this charge.
                                if (repairOrderModel.GetProductType(result.ProductID) == 1)
                                {
                                    DataRow row = repairOrderModel.GetTariffOrHandsetCC(result.ConnectionID, true);

                                    if (row == null || row["bActive"] == DBNull.Value || !Convert.ToBoolean(row["bActive"]))
                                        continue;

                                    bool confCharge = false;
                                    // Setting 1024 is read as a boolean. A missing row, or text
                                    // that is not a boolean, leaves confCharge false, and then
                                    // only a business type of 1 lets the lines be added.
                                    if (cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1024").Length > 0)
                                        bool.TryParse(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1024")[0]["Value"].ToString(), out confCharge);

                                    // A null ProductID in the row is passed on as 0.
                                    int businessType = repairOrderModel.GetBusinessType(Convert.ToInt32(row["ProductID"] == DBNull.Value ? 0 : row["ProductID"]));
                                    if (confCharge || businessType == 1)
                                    {
                                        SaleOrderDetail saleOrderDetail1 = new SaleOrderDetail();
                                        saleOrderDetail1.Product = new Product() { ObjectID = Convert.ToInt32(row["ProductID"]) };
                                        // Rows.Find needs tblProduct to have a primary key and
                                        // returns null for a product not in the cache, in which
                                        // case the indexer throws.
                                        saleOrderDetail1.Product.ProductCode = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["ProductCode"].ToString();
                                        saleOrderDetail1.Product.ProductName = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["Name"].ToString();
                                        saleOrderDetail1.SellingPrice = 0;
                                        saleOrderDetail1.Quantity = -1;
                                        saleOrderDetail1.Product.CostPrice = 0;
                                        saleOrderDetail1.TaxRate = 0;
                                        saleOrderDetail1.TaxAmount = 0;
                                        saleOrderDetail1.ObjectState = ObjectState.Add;
                                        saleOrderDetail1.CreatedUserID = cSession.LogedInEmployeeID;
                                        saleOrderDetail1.RepairOrderChargeID = roCharge.ObjectID;
                                        // Both lines point at the row's SaleOrderDetailID as the
                                        // existing detail.
                                        saleOrderDetail1.ExistingSaleOrderDetailID = Convert.ToInt32(row["SaleOrderDetailID"]);
                                        saleOrderDetail1.Product.ProductDescription = Guid.NewGuid().ToString();
                                        saleOrderDetails.Add(saleOrderDetail1);

                                        SaleOrderDetail saleOrderDetail3 = new SaleOrderDetail();
                                        saleOrderDetail3.Product = new Product() { ObjectID = Convert.ToInt32(row["ProductID"]) };
                                        saleOrderDetail3.Product.ProductCode = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["ProductCode"].ToString();
                                        saleOrderDetail3.Product.ProductName = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["Name"].ToString();
                                        saleOrderDetail3.SellingPrice = 0;
                                        saleOrderDetail3.Quantity = 1;
                                        saleOrderDetail3.Product.CostPrice = 0;
                                        saleOrderDetail3.TaxRate = 0;
                                        saleOrderDetail3.TaxAmount = 0;
                                        saleOrderDetail3.ObjectState = ObjectState.Add;
                                        saleOrderDetail3.CreatedUserID = cSession.LogedInEmployeeID;
                                        saleOrderDetail3.RepairOrderChargeID = roCharge.ObjectID;
                                        saleOrderDetail3.ExistingSaleOrderDetailID = Convert.ToInt32(row["SaleOrderDetailID"]);
                                        saleOrderDetail3.Product.ProductDescription = Guid.NewGuid().ToString();
                                        saleOrderDetails.Add(saleOrderDetail3);

                                        ConnectionComponent connectionComponent = new ConnectionComponent();
                                        // The direct int cast requires the column to hold a boxed
                                        // int.
                                        connectionComponent.ObjectID = (int)row["ConnectionComponentID"];
                                        connectionComponent.Product = new Product() { Make = saleOrderDetail1.Product.ProductDescription };
                                        connectionComponent.Product.Model = saleOrderDetail3.Product.ProductDescription;
                                        connections.Add(new Connection() { Tarrif = connectionComponent , ObjectID = result.ConnectionID });
                                    }
                                }
                            }
                        }

                        // TypeID 3 follows the TypeID 5 path with two differences: it does not
                        // exclude mandatory connections, and both added lines get OwnerTypeID 2.
                        if (roCharge.TypeID == 3)
                        {
                            var roItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault();
                            SaleSearchWithItemResult result = repairOrderView.ROItems.Where(x =>
                            x.ProductID == roItem.Product.ObjectID
                            && x.TrackableItemID == roItem.TrackableItem.ObjectID
                           ).FirstOrDefault();

                            if (result != null
                                && result.ConnectionComponentID > 0
                                && result.ConnectionID > 0)
                            {
                                // if replace handset and tariff is the same do not create write off and unable connection charges
                                if (roItem.Product.ObjectID != roItem.CustomerItemReplacedProduct.ObjectID)
                                {
                                    if (repairOrderModel.GetProductType(result.ProductID) == 1)
                                    {
                                        DataRow row = repairOrderModel.GetTariffOrHandsetCC(result.ConnectionID, true);

                                        if (row == null || row["bActive"] == DBNull.Value || !Convert.ToBoolean(row["bActive"]))
                                            continue;

                                        bool confCharge = false;
                                        if (cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1024").Length > 0)
                                            bool.TryParse(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1024")[0]["Value"].ToString(), out confCharge);

                                        int businessType = repairOrderModel.GetBusinessType(Convert.ToInt32(row["ProductID"] == DBNull.Value ? 0 : row["ProductID"]));
                                        if (confCharge || businessType == 1)
                                        {
                                            SaleOrderDetail saleOrderDetail1 = new SaleOrderDetail();
                                            saleOrderDetail1.Product = new Product() { ObjectID = Convert.ToInt32(row["ProductID"]) };
                                            saleOrderDetail1.Product.ProductCode = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["ProductCode"].ToString();
                                            saleOrderDetail1.Product.ProductName = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["Name"].ToString();
                                            saleOrderDetail1.SellingPrice = 0;
                                            saleOrderDetail1.Quantity = -1;
                                            saleOrderDetail1.Product.CostPrice = 0;
                                            saleOrderDetail1.TaxRate = 0;
                                            saleOrderDetail1.TaxAmount = 0;
                                            saleOrderDetail1.ObjectState = ObjectState.Add;
                                            saleOrderDetail1.CreatedUserID = cSession.LogedInEmployeeID;
                                            saleOrderDetail1.RepairOrderChargeID = roCharge.ObjectID;
                                            saleOrderDetail1.ExistingSaleOrderDetailID = Convert.ToInt32(row["SaleOrderDetailID"]);
                                            saleOrderDetail1.OwnerTypeID = 2;
                                            saleOrderDetail1.Product.ProductDescription = Guid.NewGuid().ToString();
                                            saleOrderDetails.Add(saleOrderDetail1);

                                            SaleOrderDetail saleOrderDetail3 = new SaleOrderDetail();
                                            saleOrderDetail3.Product = new Product() { ObjectID = Convert.ToInt32(row["ProductID"]) };
                                            saleOrderDetail3.Product.ProductCode = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["ProductCode"].ToString();
                                            saleOrderDetail3.Product.ProductName = cSession.dsCache.Tables["tblProduct"].Rows.Find(row["ProductID"])["Name"].ToString();
                                            saleOrderDetail3.SellingPrice = 0;
                                            saleOrderDetail3.Quantity = 1;
                                            saleOrderDetail3.Product.CostPrice = 0;
                                            saleOrderDetail3.TaxRate = 0;
                                            saleOrderDetail3.TaxAmount = 0;
                                            saleOrderDetail3.ObjectState = ObjectState.Add;
                                            saleOrderDetail3.CreatedUserID = cSession.LogedInEmployeeID;
                                            saleOrderDetail3.RepairOrderChargeID = roCharge.ObjectID;
                                            saleOrderDetail3.ExistingSaleOrderDetailID = Convert.ToInt32(row["SaleOrderDetailID"]);
                                            saleOrderDetail3.OwnerTypeID = 2;
                                            saleOrderDetail3.Product.ProductDescription = Guid.NewGuid().ToString();
                                            saleOrderDetails.Add(saleOrderDetail3);

                                            ConnectionComponent connectionComponent = new ConnectionComponent();
                                            connectionComponent.ObjectID = (int)row["ConnectionComponentID"];
                                            connectionComponent.Product = new Product() { Make = saleOrderDetail1.Product.ProductDescription };
                                            connectionComponent.Product.Model = saleOrderDetail3.Product.ProductDescription;
                                            connections.Add(new Connection() { Tarrif = connectionComponent, ObjectID = result.ConnectionID });
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                // A sale order is built only when some charge has no SaleOrderDetailID, and its
                // lines are exactly those built above; otherwise the repair order carries a null
                // SaleOrder.
                if (repairOrderView.RepairOrder.RepairOrderCharges.Length > 0
                    && repairOrderView.RepairOrder.RepairOrderCharges.Any(x => x.SaleOrderDetailID <= 0))
                {
                    saleOrder = new SaleOrder();
                    saleOrder.Site = new ReferenceData() { ID = cSession.LogedInSiteID };
                    saleOrder.Customer = new Customer() { ObjectID = repairOrderView.CustomerID };
                    // Type, status and channel IDs are fixed at 1, the customer and employee come
                    // from the view, and the sale date is the repair order date.
                    saleOrder.TypeID = 1;
                    saleOrder.Status = new ReferenceData() { ID = 1 };
                    saleOrder.EmployeeID = repairOrderView.UserID;
                    saleOrder.Channel = new ReferenceData() { ID = 1 };
                    saleOrder.Currency = new ReferenceData() { ID = cSession.CurrencyID };
                    saleOrder.SaleDate = repairOrderView.RepairOrderDate;
                    saleOrder.SaleOrderDetails = saleOrderDetails.ToArray();
                    saleOrder.Connections = connections.ToArray();
                    // The totals are the sums built above, so they include tax and go down for
                    // negative charges.
                    saleOrder.TotalAmount = Amount;
                    saleOrder.TotalTax = Tax;
                    saleOrder.ObjectState = ObjectState.Add;
                    saleOrder.CreatedUserID = cSession.LogedInEmployeeID;

                    // A payment is attached only when the view supplies one.
                    if (repairOrderView.OrderPayment != null)
                    {
                        saleOrder.Payments = new Payment[] { repairOrderView.OrderPayment };
                    }
                }
                else
                {
                    saleOrder = null;
                }

                repairOrder.DipositPayment = repairOrderView.DipositPayment;
                repairOrder.ReturnDipositPayment = repairOrderView.ReturnDipositPayment;
                repairOrder.SaleOrder = saleOrder;

                // As with Save, the returned order replaces the local one and becomes
                // RepairOrderBeforeModify even when null.
                repairOrder = repairOrderModel.Checkout(repairOrder);
                repairOrderView.RepairOrderBeforeModify = repairOrder;

                if (repairOrder != null)
                {
                    repairOrderView.RepairOrderRef = repairOrder.OrderReference;
                    repairOrderView.DipositPayment = repairOrder.DipositPayment;
                    repairOrderView.ReturnDipositPayment = repairOrder.ReturnDipositPayment;

                    // An invoice prints only when the checkout produced a sale order with a
                    // positive SaleInvoiceID and the view asked for printing.
                    if (repairOrder.SaleOrder != null
                        && repairOrder.SaleOrder.SaleInvoiceID > 0)
                    {
                        if (repairOrderView.IsNeededToPrintInvoice)
                        {
                            // PrintInvoice returns true only when no customizable template row was
                            // found, and that value is what this flag records.
                            repairOrderView.IsNeededToPrintInvoiceWithoutCustomizable = PrintInvoice(repairOrder.SaleOrder.SaleInvoiceID);
                        }
                    }

                    if (repairOrderView.IsNeededToPrintToken)
                    {
                        PrintToken(repairOrder.ObjectID);
                    }

                    // Unlike SaveRepairOrder, no product cache update follows here.
                    repairOrderModel.GetLatestInventoryAndTrackableItems();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return repairOrder;
        }

        /// <summary>
        /// Prints the invoice through the customizable report template configured for ChannelID 1.
        /// It returns true only when there is no site channel data or no row for that channel. When
        /// a row exists it returns false, whether or not the template ID let a report print.
        /// Example: a row with template 0 prints nothing and returns false.
        /// </summary>
        bool PrintInvoice(int invoiceID)
        {
            bool isPrinted = false;
            if (cSession.dsSiteChannels != null)
            {
                DataRow[] drs = cSession.dsSiteChannels.Tables["tblCustomizableReportSiteChannel"].Select("ChannelID = 1");
                if (drs.Length > 0)
                {
                    // A null template or type column reads as 0, and template 0 prints nothing.
                    int templateID = int.Parse((drs[0]["CustomizableReportTemplateID"] == DBNull.Value ? 0 : drs[0]["CustomizableReportTemplateID"]).ToString());
                    int ChannelType = int.Parse((drs[0]["CustomizableReportTypeID"] == DBNull.Value ? 0 : drs[0]["CustomizableReportTypeID"]).ToString());

                    if (templateID != 0)
                    {

                        DataSet ds = repairOrderModel.GetInvoicePrint(invoiceID);
                        int CurrencyID;
                        string CurrencySymbol = "";
                        string CurrencyLocalSymbol = "";
                        // When the invoice's currency differs from the session currency, each
                        // money column in every row is multiplied by that row's ExchangeRate, and
                        // the invoice's own symbol is used; otherwise the session symbol is used.
                        // Example: ProductPrice 10 with ExchangeRate 1.5 becomes 15.
                        if (ds != null && ds.Tables.Count > 0)
                        {
                            if (ds.Tables[0].Rows.Count > 0)
                            {
                                CurrencyID = int.Parse(ds.Tables[0].Rows[0]["CurrencyID"].ToString());
                                CurrencySymbol = ds.Tables[0].Rows[0]["CurrenySymBol"].ToString();
                                if (CurrencyID.Equals(cSession.CurrencyID) == false)
                                {
                                    foreach (DataRow dr in ds.Tables[0].Rows)
                                    {
                                        dr["ProductPrice"] = decimal.Parse(dr["ProductPrice"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                        dr["LineDiscount"] = decimal.Parse(dr["LineDiscount"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                        dr["LineTax"] = decimal.Parse(dr["LineTax"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                        dr["LineAmount"] = decimal.Parse(dr["LineAmount"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                        dr["PaidAmount"] = decimal.Parse(dr["PaidAmount"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                        dr["LineRestockingFee"] = decimal.Parse(dr["LineRestockingFee"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                        dr["CreditLimit"] = decimal.Parse(dr["CreditLimit"].ToString()) * decimal.Parse(dr["ExchangeRate"].ToString());
                                    }
                                }
                                if (!(CurrencyID == cSession.CurrencyID))
                                    CurrencyLocalSymbol = CurrencySymbol;
                                else
                                    CurrencyLocalSymbol = cSession.CurrencySymbol;
                            }
                        }

                        DataSet ds1 = new DataSet();
                        // dt and dt1 are the same table. The first Merge copies it into ds1, where
                        // it is renamed tblMain, so ds.Tables[0] must be named tblInvoice. The
                        // second Merge adds a fresh tblInvoice copy, leaving ds1 with the same
                        // rows under both names.
                        DataTable dt = ds.Tables[0];
                        DataTable dt1 = ds.Tables[0];

                        ds1.Merge(dt);
                        ds1.Tables["tblInvoice"].TableName = "tblMain";

                        ds1.Merge(dt1);
                        string fileName = "";
                        Common.Common.PrintCustomizableReport(ds1, templateID, ChannelType, 1, 0, false, ref fileName, CurrencyLocalSymbol, false, ref fileName, false);
                    }
                }
                else
                {
                    isPrinted = true;
                }
            }
            else
            {
                isPrinted = true;
            }

            return isPrinted;
        }

        /// <summary>
        /// Returns the trackable item's LocationID, looked up first in the cached tblTrackableItem
        /// table and then through TrackableItemListForID when the cache has no row; 0 when neither
        /// finds one.
        /// </summary>
        int GetLocationByTrackableItemID(int trackableItemID)
        {
            int locationID = 0;

            DataRow[] dr = cSession.dsCache.Tables["tblTrackableItem"].Select("TrackableItemID = " + trackableItemID);

            if (dr != null && dr.Length > 0)
            {
                locationID = int.Parse(dr[0]["LocationID"].ToString());
            }
            else
            {
                DataSet ds = repairOrderModel.TrackableItemListForID(trackableItemID);
                if (ds != null && ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0)
                {
                    locationID = int.Parse(ds.Tables[0].Rows[0]["LocationID"].ToString());
                }
            }

            return locationID;
        }

        /// <summary>
        /// Prints the repair token for a stored order. Direct printing is used when the session is
        /// not set to the default printer and direct printing of repair tokens is on. Otherwise a
        /// customizable report is printed when a site channel row with CustomizableReportTypeID 6
        /// exists; without one, IsNeededToPrintTokenWithoutCustomizable is set on the view. Only
        /// the customizable path returns true.
        /// </summary>
        bool PrintToken(int repairOrderID)
        {
            bool isPrinted = false;

            int NoOfCopy = 1;

            // The copy count comes from setting 1023 when that row exists and is 1 otherwise. Text
            // that int.TryParse rejects sets it to 0, which only the direct path raises back to 1.
            if(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1023").Length > 0)
                int.TryParse(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1023")[0]["Value"].ToString(), out NoOfCopy);
            
            if (!cSession.UseDefaultPrinter && cSession.bIsDirectPrintingForRepairToken)
            {
                DataSet ds = GetDataForTokenPrint(repairOrderID);
                if (NoOfCopy == 0)
                    NoOfCopy = 1;
                for (int iCopyCount = 0; iCopyCount < NoOfCopy; ++iCopyCount)
                {
                    Common.Common.DirectPrintRepairToken(ds);
                }
            }
            else
            {
                DataRow[] drs = cSession.dsSiteChannels.Tables["tblCustomizableReportSiteChannel"].Select("CustomizableReportTypeID = " + "6");
                if (drs.Length > 0)
                {
                    DataSet ds = GetDataForTokenPrint(repairOrderID);
                    String CurrencySymbol = cSession.CurrencySymbol;
                    DataSet ds1 = new DataSet();
                    DataTable dt = ds.Tables[0];

                    ds1.Merge(dt);
                    // The first data table must be named dtRepairOrderDetails and is renamed
                    // tblMain; the second table is always merged, and the third and fourth only
                    // when present.
                    ds1.Tables["dtRepairOrderDetails"].TableName = "tblMain";
                    ds1.Merge(ds.Tables[1]);
                    if (ds.Tables.Count > 2)
                    {
                        ds1.Merge(ds.Tables[2]);
                    }
                    if (ds.Tables.Count > 3)
                    {
                        ds1.Merge(ds.Tables[3]);
                    }

                    string n = "";

                    Common.Common.PrintCustomizableReportForRepairOrder(ds1, NoOfCopy, false, ref n, CurrencySymbol, false, ref n);
                    isPrinted = true;
                }
                else
                {
                    repairOrderView.IsNeededToPrintTokenWithoutCustomizable = true;
                }
            }

            return isPrinted;
        }

        /// <summary>
        /// Refreshes the cached data of one product through the model.
        /// </summary>
        public void UpdateProductCache(int productID)
        {
            repairOrderModel.UpdateProductCache(productID);
        }

        /// <summary>
        /// Returns an empty string when the order may be saved, otherwise one message. Header rules
        /// are checked first, in order: items present, customer chosen, no pending deposit, no
        /// pending return deposit. Items are checked only when all of these pass, stopping at the
        /// first failing rule of the first failing item. The replacement availability check below
        /// then runs in every case, and when it finds a problem its message replaces any earlier
        /// one.
        /// </summary>
        public string ValidateSave()
        {
            string result = string.Empty;

            try
            {
                if (repairOrderView.RepairOrder != null && (repairOrderView.RepairOrder.RepairOrderItems == null || repairOrderView.RepairOrder.RepairOrderItems.Length == 0))
                {
                    result = "At least one item need to save the order.";
                }
                else if (!(repairOrderView.CustomerID > 0))
                {
                    result = "Select the customer to save the order.";
                }
                else if (repairOrderView.TotalDepositAmount > 0)
                {
                    result = "Accept the deposit to save the order.";
                }
                else if (repairOrderView.TotalReturnDepositAmount > 0)
                {
                    result = "Return the deposit to save the order.";
                }
                else
                {
                    // Each message names the item by product code and first trackable number, so
                    // every item needs a non-null Product and at least one trackable number.
                    foreach (RepairOrderItem roItem in repairOrderView.RepairOrder.RepairOrderItems)
                    {
                        if (roItem.IsItemReceivedFromCustomer
                            && (roItem.CustomerItemReceivedLocation == null
                            || roItem.CustomerItemReceivedLocation.ID <= 0))
                        {
                            result = "Select the receive location from customer for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        if (roItem.IsRepairInHouse
                           && (roItem.RepairInHouseLocation == null
                           || roItem.RepairInHouseLocation.ID <= 0))
                        {
                            result = "Select the inhouse repair location for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        if (roItem.IsExternalRepair
                            && (roItem.ExternalRepairSupplier == null
                            || roItem.ExternalRepairSupplier.ObjectID <= 0))
                        {
                            result = "Select the external supplier for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        if (roItem.IsSupplierItemReplaced
                            && (roItem.SupplierItemReplacedProduct == null
                            || roItem.SupplierItemReplacedProduct.ObjectID <= 0))
                        {
                            result = "Select the replace item from supplier for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        // A supplier credit needs a credit note, a non-empty reference, and an
                        // amount above 0. A null reference counts as empty here.
                        if (roItem.IsSupplierCredited
                            && (roItem.SupplierCreditNote == null
                            || string.IsNullOrEmpty(roItem.SupplierCreditNote.InvoiceReference)
                            || roItem.SupplierCreditedAmount <= 0))
                        {
                            result = "Enter supplier credited amount and credit note reference for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        if (roItem.IsCustomerItemReplaced
                            && (roItem.CustomerItemReplacedProduct == null
                            || roItem.CustomerItemReplacedProduct.ObjectID <= 0
                            || roItem.CustomerItemReplacedTrackableItem == null
                            || roItem.CustomerItemReplacedTrackableItem.ObjectID <= 0))
                        {
                            result = "Select the customer replacement item for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        // A refunded item needs at least one method chosen, credit or refund.
                        if (roItem.IsCustomerRefunded
                            && !roItem.IsCustomerCreditIssued
                            && !roItem.IsCustomerRefundIssued)
                        {
                            result = "Select customer refunded method for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        // Each chosen method needs an amount above 0. Example: a credit issued
                        // with CustomerCreditedAmount 0 fails even when a refund of 15 is also
                        // issued.
                        if (roItem.IsCustomerRefunded
                            && ((roItem.IsCustomerCreditIssued && roItem.CustomerCreditedAmount <= 0)
                            || (roItem.IsCustomerRefundIssued && roItem.CustomerRefundedAmount <= 0)))
                        {
                            result = "Enter customer refunded amount for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        if (roItem.IsLoanPhoneIssued
                            && (roItem.LoanPhoneProduct == null
                            || roItem.LoanPhoneProduct.ObjectID <= 0
                            || roItem.LoanPhoneTrackableItem == null
                            || roItem.LoanPhoneTrackableItem.ObjectID <= 0))
                        {
                            result = "Select the loan item to issue for :" + Environment.NewLine + roItem.Product.ProductCode + " - " + roItem.TrackableItem.TrackableItemNumbers[0].TrackableNumber;
                            break;
                        }

                        // Only a null receive location fails here. SaveCurrentItemDetails stores
                        // null for any location ID of 0 or below, so an unchosen location is
                        // caught.
                        if (roItem.IsLoanPhoneReturned && roItem.LoanPhoneReceiveLocation == null)
                        {
                            result = "Please select a location to return the item";
                            break;
                        }
                    }
                }

                // Collects, for new charges of TypeID 2, the charge product and the customer
                // replacement trackable item of the linked item; the check below runs only when at
                // least one trackable item was found.
                List<int> lstTrackableItemIDs = new List<int>();
                List<int> lstProductIDs = new List<int>();

                foreach (RepairOrderCharge roCharge in repairOrderView.RepairOrder.RepairOrderCharges)
                {
                    if (roCharge.ObjectID <= 0)
                    {
                        if (roCharge.TypeID == 2)
                        {
                            TrackableItem pTrackableItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().CustomerItemReplacedTrackableItem;
                            lstProductIDs.Add(roCharge.Product.ObjectID);
                            if (pTrackableItem != null)
                            {
                                lstTrackableItemIDs.Add(pTrackableItem.ObjectID);
                            }
                        }
                    }
                }

                // we can only select these products by 1 user at a time
                // to check this availability check this is an existing order or a new order
                if (lstTrackableItemIDs.Count > 0)
                {
                    // The model returns the current availability of those products and trackable
                    // items; the rows read below come from its tblProductAvailability1 table.
                    DataSet dsAvailability = repairOrderModel.ProductAvailabilityList(lstProductIDs.ToArray(), lstTrackableItemIDs.ToArray());

                    string productNotAvailabale = "";

                    foreach (RepairOrderCharge roCharge in repairOrderView.RepairOrder.RepairOrderCharges)
                    {
                        if (roCharge.ObjectID <= 0)
                        {
                            if (roCharge.TypeID == 2)
                            {
                                TrackableItem pTrackableItem = repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().CustomerItemReplacedTrackableItem;
                                lstProductIDs.Add(roCharge.Product.ObjectID);
                                if (pTrackableItem != null)
                                {
                                    DataRow[] dr = dsAvailability.Tables["tblProductAvailability1"].Select("TrackableItemID =" + pTrackableItem.ObjectID);

                                    // A trackable item with no availability row, or with
                                    // ItemStatusID 3 (the same status ID checkout assigns on
                                    // TypeID 2 lines), is reported by appending the replacement
                                    // product's description.
                                    if (dr == null
                                        || dr.Length == 0
                                        || (dr[0]["ItemStatusID"].ToString() == "3"))
                                    {
                                        productNotAvailabale += repairOrderView.RepairOrder.RepairOrderItems.ToList().Where(x => x.ObjectID == roCharge.RepairOrderItemID).FirstOrDefault().CustomerItemReplacedProduct.ProductDescription;
                                    }
                                }
                            }
                        }
                    }

                    // Any unavailable item replaces whatever message the earlier checks set.
                    if (productNotAvailabale != "")
                    {
                        result = "Some of the item(s) you have selected to replace are already sold by other workstation(s)." + Environment.NewLine
                            + "Please select another item(s) to continue." + Environment.NewLine
                            + Environment.NewLine
                            + productNotAvailabale ;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return result;
        }

        /// <summary>
        /// Derives a status code from the item's flags. The first matching rule wins, and 0 means
        /// none matched. Examples: nothing received and not flagged as not expected gives 1.
        /// Received with no repair mode gives 2. Received with a repair mode but neither repaired
        /// nor not repaired gives 3. Not expected and replaced gives 4. A received item already
        /// marked repaired gives 0.
        /// </summary>
        int GetStatusForRepairOrderItem(RepairOrderItem repairOrderItem)
        {
            int statusID = 0;

            if (!repairOrderItem.IsItemNotExpectedFromCustomer
                && !repairOrderItem.IsItemReceivedFromCustomer)
            {
                statusID = 1;
            }
            else if (!repairOrderItem.IsItemNotExpectedFromCustomer
                && repairOrderItem.IsItemReceivedFromCustomer
                && !repairOrderItem.IsRepairInHouse
                && !repairOrderItem.IsExternalRepair)
            {
                statusID = 2;
            }
            else if (!repairOrderItem.IsItemNotExpectedFromCustomer
                && repairOrderItem.IsItemReceivedFromCustomer
                && (repairOrderItem.IsRepairInHouse || repairOrderItem.IsExternalRepair)
                && !repairOrderItem.IsItemRepaired
                && !repairOrderItem.IsItemNotRepaired)
            {
                statusID = 3;
            }
            else if (repairOrderItem.IsItemNotExpectedFromCustomer && repairOrderItem.IsCustomerItemReplaced)
            {
                statusID = 4;
            }

            return statusID;
        }

        /// <summary>
        /// Token print data from the model; PrintToken expects at least two tables, the first named
        /// dtRepairOrderDetails.
        /// </summary>
        public DataSet GetDataForTokenPrint(int repairOrderID)
        {
            return repairOrderModel.GetTokenPrint(repairOrderID);
        }

        /// <summary>
        /// Invoice print data from the model, the same query PrintInvoice uses.
        /// </summary>
        public DataSet GetInvoiceData(int invoiceID)
        {
            return repairOrderModel.GetInvoicePrint(invoiceID);
        }

        /// <summary>
        /// Returns the LocationID of the first location row flagged isDefaultRepairLocationID = 1,
        /// or 0 when none is flagged; the cast requires the column to hold an int.
        /// </summary>
        public int GetDefaultReceiveLocationForRepairItem()
        {
            int locationID = 0;

            DataRow[] drs = cSession.LocationList.Tables[0].Select("isDefaultRepairLocationID=1");

            if (drs.Length > 0)
            {
                locationID = (int)drs[0]["LocationID"];
            }            

            return locationID;
        }

        /// <summary>
        /// Same lookup for the first row flagged isDefaultLoanPhoneLocation = 1, giving 0 when none
        /// is flagged.
        /// </summary>
        public int GetLocationForIssueLoanItem()
        {
            int locationID = 0;

            DataRow[] drs = cSession.LocationList.Tables[0].Select("isDefaultLoanPhoneLocation=1");

            if (drs.Length > 0)
            {
                locationID = (int)drs[0]["LocationID"];
            }

            return locationID;
        }

        /// <summary>
        /// Returns the cached selling price, or 0 for a product not in tblProduct; MapItemDetails
        /// uses it when a stored product's price is 0. The cast requires the column to hold a
        /// decimal.
        /// </summary>
        public decimal GetSellingPriceForProduct(int productID)
        {
            decimal sellingPrice = 0;

            DataRow[] drs = cSession.dsCache.Tables["tblProduct"].Select("ProductID=" + productID);
            if (drs.Length > 0)
            {
                sellingPrice = (decimal)drs[0]["SellingPrice"];
            }

            return sellingPrice;
        }

        /// <summary>
        /// Sets the placeholder supplier list and then starts a blank order, which also creates the
        /// RepairOrder object the other methods write into.
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
                ClearDetails(false);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Public entry for the item search; the view's CustomerID and ScanItemText must be set
        /// first.
        /// </summary>
        public List<SaleSearchWithItemResult> OnROItemSearch()
        {
            try
            {
                return ROItemSearch();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Clears the whole order, header included.
        /// </summary>
        public void OnClear()
        {
            try
            {
                ClearDetails(false);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Maps the item at the view's CurrentItemNo. The previous item's fields have to be saved
        /// with OnSaveCurrentItemDetails before CurrentItemNo changes, or its unsaved edits are
        /// lost.
        /// </summary>
        public void OnSelectedItemChange()
        {
            try
            {
                MapItemDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Writes the view's item fields into the current item; run it before moving to another
        /// item and before saving or checking out.
        /// </summary>
        public void OnSaveCurrentItemDetails()
        {
            try
            {
                SaveCurrentItemDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads the order whose ID is in the view's RepairOrderID.
        /// </summary>
        public void OnSelect()
        {
            try
            {
                this.RepairOrderSelectByID();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns true and puts the stored order on the view when the model returns one; a null
        /// result sets ErrorMessage and returns false. ValidateSave is not called here.
        /// </summary>
        public bool OnSave()
        {
            bool result = false;
            try
            {
                RepairOrder repairOrder = SaveRepairOrder();
                if (repairOrder != null)
                {
                    repairOrderView.RepairOrder = repairOrder;
                    result = true;
                }
                else
                {
                    repairOrderView.ErrorMessage = "Failed to save";
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same pattern as OnSave for checkout, with a success message placed on the view.
        /// </summary>
        public bool OnCheckout()
        {
            bool result = false;
            try
            {
                RepairOrder repairOrder = RepairOrderCheckOut();
                if (repairOrder != null)
                {
                    repairOrderView.ShowMessage = "Checkout Successfully Completed";
                    repairOrderView.RepairOrder = repairOrder;
                    
                    result = true;
                }
                else
                {
                    repairOrderView.ErrorMessage = "Checkout Failed";
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads the customer for the view's CustomerID.
        /// </summary>
        public void SelectCustomerByID()
        {
            try
            {
                CustomerSelectByID();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Refreshes the last sale date and previous sale count for the view's CustomerID.
        /// </summary>
        public void OnCustomerSelect()
        {
            try
            {
                 this.SetCustomerSaleHistory();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
    }
}
