/*
 * Builds a dealer's price book category history for a view and hands it back as a DataTable.
 * OnFormLoad must run first: it loads lookup lists into the view and fetches the dealer's category
 * records for the view's price book type, keeping them on the view. OnSearch then reads those view
 * lists, filters the records by the view's selected network, sorts them and turns them into table
 * rows with lookup names in place of IDs. The view is the shared state between the two calls; the
 * presenter only keeps the table it builds.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using Calritro.View.Model;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common;
using Calritro.View.PriceBook;


namespace Calritro.View.Presenter.PriceBook
{
    public class DealerPriceBookCategoryHistoryPresenter
    {
        /// <summary>
        /// The view is both the source of search inputs and the place every result is written.
        /// </summary>
        private IDealerPriceBookCategoryHistoryView dealerPriceBookCategoryHistoryView = null;
        private DealerPriceBookCategoryModel dealerPriceBookCategoryModel = null;
        /// <summary>
        /// Rebuilt from scratch by GenerateSearchDataTableStructure on each search that finds
        /// records, so rows never carry over between searches.
        /// </summary>
        private DataTable dt = null;
        public DealerPriceBookCategoryHistoryPresenter(IDealerPriceBookCategoryHistoryView pDealerPriceBookCategoryHistoryView)
        {
            dealerPriceBookCategoryModel = new DealerPriceBookCategoryModel();
            dealerPriceBookCategoryHistoryView = pDealerPriceBookCategoryHistoryView;
        }

        /// <summary>
        /// Splits one lookup fetch into the view's network list (DataType 48) and category list
        /// (DataType 81).
        /// </summary>
        private void BindLookups()
        {
            try
            {
                List<ReferenceData> lookUpList = dealerPriceBookCategoryModel.HistoryLookUpList();
                List<ReferenceData> NetworkList = null;

                NetworkList = lookUpList.Where(p => p.DataType == 48).ToList();
                // Adds a translated "<<Not Set>>" entry with ID 0, so records whose NetworkID is 0
                // can still find a network name in GetHistory.
                NetworkList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>", ""), DataType = 48 });


                // Sorting by ID keeps the ID 0 entry ahead of any entries with positive IDs.
                List<ReferenceData> modifiedNetworkList = NetworkList.OrderBy(s => s.ID).ToList<ReferenceData>();

                dealerPriceBookCategoryHistoryView.NetworkList = modifiedNetworkList;

                dealerPriceBookCategoryHistoryView.PriceBookCategoryList = lookUpList.Where(p => p.DataType == 81).ToList();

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
                DateTime effectiveDate = DateTime.MinValue;
                // Only DealerIDs and PriceBookTypeID come from the view; every other criterion is
                // fixed at zero, DateTime.MinValue or false.
                DealerPriceBookCategorySearchParam search = new DealerPriceBookCategorySearchParam();
                search.AccountManagerID = 0;
                search.DealerCategoryID = 0;
                search.DealerIDs = dealerPriceBookCategoryHistoryView.DealerID;
                search.EffectiveDate = effectiveDate;
                search.IsOnlyActive = false;
                search.NetworkID = 0;
                search.PriceBookCategoryID = 0;
                search.PriceBookTypeID = dealerPriceBookCategoryHistoryView.PriceBookTypeID;
                List<DealerPriceBookCategory> list = dealerPriceBookCategoryModel.DealerPriceBookCategoryList(search);
                if (list != null)
                {
                    // Type 2 keeps records that have a category set; any other type keeps records
                    // that have a network set.
                    if (dealerPriceBookCategoryHistoryView.PriceBookTypeID == 2)
                    {
                        dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList = list.FindAll(s => s.PriceBookCategoryID != 0);

                    }
                    else
                    {
                        dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList = list.FindAll(s => s.NetworkID != 0);
                    }
                }
                else
                {
                    dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList = null;
                }



            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void GenerateSearchDataTableStructure()
        {
            try
            {
                dt = new DataTable("DealerPriceBookCategoryHistory");
                // The Network column exists only for types 0 and 1; the check in GetHistory must
                // match this one, or writing dr["Network"] would throw for a missing column.
                if (dealerPriceBookCategoryHistoryView.PriceBookTypeID == 1 || dealerPriceBookCategoryHistoryView.PriceBookTypeID == 0 )
                {
                    dt.Columns.Add("Network", typeof(String));
                }
                dt.Columns.Add("EffectiveDate", typeof(DateTime));
                dt.Columns.Add("DealerPriceBookCategory", typeof(String));

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Depends on NetworkList, PriceBookCategoryList and DealerPriceBookCategoryList already
        /// being set on the view by OnFormLoad.
        /// </summary>
        private DataTable GetHistory()
        {
            try
            {
               
                List<DealerPriceBookCategory> tempList = null;
                Int32 priceBookTypeID = dealerPriceBookCategoryHistoryView.PriceBookTypeID;
                if (priceBookTypeID == 2)
                {
                    tempList = dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList;
                }
                else
                {
                    // A selected NetworkID of 0 keeps every record; for example, 5 keeps only
                    // records whose NetworkID is 5. Type 2 ignores the selection.
                    tempList = dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList != null ? dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList.FindAll(s => (dealerPriceBookCategoryHistoryView.NetworkID == 0 || s.NetworkID == dealerPriceBookCategoryHistoryView.NetworkID)) : null;
                }

                // With no matching records the view gets null rather than an empty table.
                if (tempList == null || tempList.Count == 0)
                    return null;

                GenerateSearchDataTableStructure();

                // Groups by network and puts the newest date first, for example network 1 dated
                // March then January, then network 2.
                tempList = tempList.OrderBy(s => s.NetworkID).ThenByDescending(s => s.EffectiveDate).ToList();

                tempList.ForEach(dpbc =>
                {
                    string Network = dealerPriceBookCategoryHistoryView.NetworkList.Find(s => s.ID == dpbc.NetworkID) == null ? string.Empty : dealerPriceBookCategoryHistoryView.NetworkList.Find(s => s.ID == dpbc.NetworkID).Name;
                    // Records whose NetworkID has no named entry in NetworkList are skipped for
                    // every price book type, type 2 included.
                    if (!Network.Equals(string.Empty))
                    {
                        DataRow dr = dt.NewRow();
                        if (priceBookTypeID == 0 || priceBookTypeID == 1)
                        {
                            dr["Network"] = dealerPriceBookCategoryHistoryView.NetworkList.Find(s => s.ID == dpbc.NetworkID) != null ? dealerPriceBookCategoryHistoryView.NetworkList.Find(s => s.ID == dpbc.NetworkID).Name : string.Empty;
                        }
                        dr["EffectiveDate"] = dpbc.EffectiveDate;
                        // A category ID with no lookup entry gives an empty name instead of
                        // dropping the row.
                        dr["DealerPriceBookCategory"] = dealerPriceBookCategoryHistoryView.PriceBookCategoryList.Find(s => s.ID == dpbc.PriceBookCategoryID) != null ? dealerPriceBookCategoryHistoryView.PriceBookCategoryList.Find(s => s.ID == dpbc.PriceBookCategoryID).Name : string.Empty;
                        dt.Rows.Add(dr);
                    }
                   
                });
                // Marks all added rows as unchanged, so the table starts with no pending changes.
                dt.AcceptChanges();
                return dt;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Fills the view's lookup lists before fetching records, in that order.
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
                ListDealerPriceBook();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sets the view's table to the built history, or to null when nothing matches.
        /// </summary>
        public void OnSearch()
        {
            try
            {
                dealerPriceBookCategoryHistoryView.DealerPriceBookCategoryHistoryDT = GetHistory();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
