/*
 * Presents a screen that assigns price book categories to dealers per network. On load it sets
 * default dates and fills the view's lookup lists. On search it builds a pivoted DataTable with
 * one row per dealer and a name/ID column pair per network. On save it validates, asks for
 * confirmation, and builds records from either that table or the view's selected dealer networks,
 * which the model then saves. The field dt is shared by the column-building step and the
 * row-filling step, so the structure must be built first. The logged-in employee ID is captured on
 * load and stamped on each saved record, so OnFormLoad is expected to run before OnSave.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Model;
using Calritro.View.Common;
using Calritro.View.PriceBook;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;
using ChangePriceBookCategoryOptions = Calritro.View.PriceBook.DealerPriceBookCategoryOption;

namespace Calritro.View.Presenter.PriceBook
{
    public class DealerPriceBookCategoryPresenter
    {

        Calritro.View.PriceBook.IDealerPriceBookCategoryView dealerPriceBookCategoryView = null;
        Calritro.View.Model.DealerPriceBookCategoryModel dealerPriceBookCategoryModel = null;

        /// <summary>
        /// Holds the search result table. It is rebuilt on every search by
        /// GenerateSearchDataTableStructure and then filled by FillData, and stays null until the
        /// first search.
        /// </summary>
        DataTable dt = null;
        /// <summary>
        /// Stays 0 until Initialize copies the session's employee ID into it. It then becomes
        /// CreatedUserID on every record built for saving.
        /// </summary>
        int LoggedInEmployeeLocal = 0;

        /// <summary>
        /// Constructor
        /// </summary>
        public DealerPriceBookCategoryPresenter(IDealerPriceBookCategoryView pDealerPriceBookCategoryView)
        {
            // The model is created here rather than injected, so each presenter talks to its own
            // model instance.
            dealerPriceBookCategoryModel = new DealerPriceBookCategoryModel();
            dealerPriceBookCategoryView = pDealerPriceBookCategoryView;
        }

        #region Private Functions

        /// <summary>
        /// To bind lookup into the form
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // A single lookup call returns reference data of several kinds, and the steps
                // below split it by DataType.
                List<ReferenceData> lstLookup = dealerPriceBookCategoryModel.LookUpList();

                List<ReferenceData> refDataList = null;
                 
                refDataList = (from p in lstLookup where (p.DataType == (int)LookupDataTypes.AccountManager) select p).ToList();
                // Each filtered list gets an ID 0 "<<Not Set>>" entry at the front. Elsewhere ID 0
                // is treated as "no filter" or "no category".
                refDataList.Insert(0, new ReferenceData{ID = 0, Name = mCommon.TranslateText ("<<Not Set>>"), DataType = (int)LookupDataTypes.AccountManager});
                dealerPriceBookCategoryView.EmployeeList = refDataList;

                refDataList = (from p in lstLookup where (p.DataType == (int)LookupDataTypes.DealerCategory) select p).ToList();
                refDataList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText ("<<Not Set>>"), DataType = (int)LookupDataTypes.DealerCategory });
                dealerPriceBookCategoryView.CustomerCategoryList = refDataList;

                refDataList = (from p in lstLookup where (p.DataType == (int)LookupDataTypes.Brand) select p).ToList();
                refDataList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText ("<<Not Set>>"), DataType = (int)LookupDataTypes.Brand });
                // The network list is re-sorted by ID after the Not Set entry is inserted. The
                // placeholder stays first only while every real network ID is above 0.
                List<ReferenceData> lstNetwork = (from s in refDataList orderby s.ID select s).ToList<ReferenceData>(); 
                dealerPriceBookCategoryView.NetworkList = lstNetwork;

                refDataList = (from p in lstLookup where (p.DataType == (int)LookupDataTypes.PriceBookCategory) select p).ToList();
                // The "to" list is copied before the Not Set entry is added, so it never offers ID
                // 0 as a target category. The main and "from" lists below do include it.
                dealerPriceBookCategoryView.ToPriceBookCategoryList = new List<ReferenceData>(refDataList);
                refDataList.Insert(0, new ReferenceData { ID = 0, Name = mCommon.TranslateText ("<<Not Set>>"), DataType = (int)LookupDataTypes.PriceBookCategory });
                dealerPriceBookCategoryView.PriceBookCategoryList = refDataList;
                // The "from" list gets its own copy of the list. Changes the view makes to it
                // therefore do not reach PriceBookCategoryList, which FillData and
                // SaveConfirmation use to look up names.
                dealerPriceBookCategoryView.FromPriceBookCategoryList = new List<ReferenceData>(refDataList);

                Dictionary<string, string> ViewConfig = new Dictionary<string, string>();
                // The keys "0", "1" and "2" match the ConfigurationTypeID values that
                // ListDealerPriceBook tests when it chooses the search date.
                ViewConfig["0"] = mCommon.TranslateText ("Today");
                ViewConfig["1"] = mCommon.TranslateText ("Latest");
                ViewConfig["2"] = mCommon.TranslateText ("Specified Date");
                dealerPriceBookCategoryView.ViewConfigurationList = ViewConfig;


            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Initialize form properties.
        /// </summary>
        private void Initialize()
        {
            try
            {

                // Sets the first day of the following month. For example, any day in March gives 1
                // April, and a day in December rolls over to 1 January of the next year through
                // AddMonths.
                dealerPriceBookCategoryView.EffectiveDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1).AddMonths(1); //First day of next month
                dealerPriceBookCategoryView.ConfigurationDate = DateTime.Today;
                LoggedInEmployeeLocal = cSession.LogedInEmployeeID;


            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// To retrieve dealer price book
        /// </summary>
        private void ListDealerPriceBook()
        {
            try
            {
                // ConfigurationTypeID 0 (Today) and any unknown value search as of today. A value
                // of 1 (Latest) uses DateTime.MaxValue so the newest assignment is picked. A value
                // of 2 uses the date the user entered.
                DateTime EffectiveDate = DateTime.Today;
                if (dealerPriceBookCategoryView.ConfigurationTypeID == 1)
                    EffectiveDate = DateTime.MaxValue;

                if (dealerPriceBookCategoryView.ConfigurationTypeID == 2)
                    EffectiveDate = dealerPriceBookCategoryView.ConfigurationDate;

                DealerPriceBookCategorySearchParam searchParam = new DealerPriceBookCategorySearchParam
                {
                    AccountManagerID = dealerPriceBookCategoryView.AccountManagerID,
                    DealerCategoryID = dealerPriceBookCategoryView.DealerCategoryID,
                    DealerIDs = dealerPriceBookCategoryView.DealerIDs,
                    EffectiveDate = EffectiveDate,
                    IsOnlyActive = dealerPriceBookCategoryView.IsOnlyActive,
                    NetworkID = dealerPriceBookCategoryView.NetworkID,
                    PriceBookCategoryID = dealerPriceBookCategoryView.PriceBookCategoryID
                };

                // The columns are built from the view's current NetworkID before the rows are
                // filled. Calling FillData without this step would write into a table from an
                // earlier search, or a null one.
                List<DealerPriceBookCategory> Data = dealerPriceBookCategoryModel.DealerPriceBookCategoryList(searchParam);
                GenerateSearchDataTableStructure();
                FillData(Data);
                // The view only receives the table when one was built. If an exception is thrown
                // earlier, it keeps showing its previous table.
                if (dt != null)
                {
                    dealerPriceBookCategoryView.DealerPriceBookDT = dt;
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// To generate search structure
        /// </summary>
        private void GenerateSearchDataTableStructure()
        {
            try
            {
                dt = new DataTable("DealerPriceBookCategory");
                // DealerID and DealerName are fixed columns. Each network then adds a pair: the
                // column named after its ID holds the category name, and the same name with an
                // "ID" suffix holds the category ID. For example, network 5 adds columns "5" and
                // "5ID".
                dt.Columns.Add("DealerID", typeof(int));
                dt.Columns.Add("DealerName", typeof(string));

                // A NetworkID of 0 means no network filter, so a column pair is added for every
                // real network. Otherwise only the chosen network gets one.
                if (dealerPriceBookCategoryView.NetworkID == 0)
                {
                    foreach (ReferenceData rd in dealerPriceBookCategoryView.NetworkList)
                    {
                        if (rd.ID != 0)
                        {
                            dt.Columns.Add(rd.ID.ToString(), typeof(string));
                            dt.Columns.Add(rd.ID.ToString() + "ID", typeof(int));
                        }
                    }
                }
                else
                {
                    ReferenceData rd = dealerPriceBookCategoryView.NetworkList.Find(p => p.ID == dealerPriceBookCategoryView.NetworkID);
                    dt.Columns.Add(rd.ID.ToString(), typeof(string));
                    dt.Columns.Add(rd.ID.ToString() + "ID", typeof(int));
                }

                // The Details column is last and only holds a display text that FillData sets on
                // each row.
                dt.Columns.Add("Details", typeof(string));
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// To fill price book category
        /// </summary>
        private void FillData(List<DealerPriceBookCategory> Data)
        {
            try
            {
                object dtLock = new object();

                // The category list is read once into a local variable so that the parallel
                // workers below do not read the view property each time.
                List<ReferenceData> PriceBookCategoryListLocal = dealerPriceBookCategoryView.PriceBookCategoryList;

                // Records with a null entry, a null dealer or dealer ID 0 are skipped, and
                // Distinct gives one ID per dealer. Each of these IDs becomes exactly one table
                // row.
                List<int> dealerIDList = (from s in Data.AsParallel().ToList().FindAll(s => s != null && s.Dealer != null && s.Dealer.ID != 0) select s.Dealer.ID).Distinct().ToList();
                List<int> NetworkIDList = null;
                // The "Show" and "N/A" texts are translated once, before the parallel loop,
                // instead of once per cell.
                string show  = mCommon.TranslateText ("Show");
                string na  = mCommon.TranslateText ("N/A");

                // The network IDs are chosen by the same rule GenerateSearchDataTableStructure
                // used. This keeps every j.ToString() column written below present in the table.
                if (dealerPriceBookCategoryView.NetworkID == 0)
                {
                    NetworkIDList = (from s in dealerPriceBookCategoryView.NetworkList.AsParallel().ToList().FindAll(s => s != null && s.ID != 0) select s.ID).ToList();    
                }
                else
                {
                    NetworkIDList = (from s in dealerPriceBookCategoryView.NetworkList.AsParallel().ToList().FindAll(s => s != null && s.ID == dealerPriceBookCategoryView.NetworkID) select s.ID).ToList();
                }   

                if (dealerIDList != null && NetworkIDList != null)
                {
                    ConcurrentBag<DataRow> drBag = new ConcurrentBag<DataRow>();
                    // A pool of rows is made ahead of time, sized as dealers times networks. For
                    // example, 3 dealers and 2 networks give 6 rows. Each worker takes one row,
                    // and only creates a new one if the pool is empty.
                    for (int j = 1; j <= dealerIDList.Count * NetworkIDList.Count; j++)
                        drBag.Add(dt.NewRow());

                    ConcurrentBag<DataRow> resBag = new ConcurrentBag<DataRow>();

                    // Builds one row per distinct dealer in parallel. Each worker fills its own
                    // row under dtLock, since row values share the table's column storage, and
                    // finished rows go into a bag. They are added to the table
                    // afterwards on this thread, because DataTable.Rows.Add is not safe across
                    // threads.
                    Parallel.ForEach(dealerIDList, i =>
                        {
                            DataRow dRow;
                            if (!drBag.TryTake(out dRow)) {lock (dtLock) dRow = dt.NewRow();} 

                            lock (dtLock)
                            {
                            dRow["DealerID"] = i;
                            // The dealer name comes from the first record found for this dealer.
                            // DealerName stays DBNull if no record matches.
                            DealerPriceBookCategory dRowData = (from s in Data.AsParallel().ToList() where (s.Dealer != null && s.Dealer.ID == i) select s).ToList().Find(p => p.Dealer.ID == i);
                            if (dRowData != null)
                                dRow["DealerName"] = dRowData.Dealer.Name;

                            NetworkIDList.ForEach(j =>
                                {
                                    // For each network, only the first matching record for this
                                    // dealer is used. Any further records for the same dealer and
                                    // network are ignored.
                                    List<DealerPriceBookCategory> dealerPriceBook = (from s in Data.AsParallel().ToList() where (s.Dealer != null && s.Dealer.ID == i && s.NetworkID == j) select s).ToList();

                                    // A category ID of 0, or no record at all, is shown as "N/A"
                                    // with ID 0. A known ID is shown with its category name. An ID
                                    // missing from the category list gets an empty name but keeps
                                    // its ID. For example, dealer 7 with category 3 on network 5
                                    // and nothing on network 6 gives "5ID"=3, "5"=the name of
                                    // category 3, "6ID"=0 and "6"="N/A".
                                    if (dealerPriceBook != null && dealerPriceBook.Count > 0 && dealerPriceBook[0].PriceBookCategoryID != 0)
                                    {
                                        dRow[j.ToString() + "ID"] = dealerPriceBook[0].PriceBookCategoryID;
                                        ReferenceData refData = (from s in PriceBookCategoryListLocal.AsParallel().ToList() where (s.ID == dealerPriceBook[0].PriceBookCategoryID) select s).ToList().Find(k => k.ID == dealerPriceBook[0].PriceBookCategoryID);
                                        if (refData != null && refData.ID != 0)
                                            dRow[j.ToString()] = refData.Name;
                                        else
                                            dRow[j.ToString()] = "";
                                    }
                                    else
                                    {
                                        dRow[j.ToString() + "ID"] = 0;
                                        dRow[j.ToString()] = na;
                                    }
                                });
                            dRow["Details"] = show;
                            }
                            resBag.Add(dRow);

                        });

                    DataRow dr;
                    // The bag hands rows back in no fixed order, so the table's own row order can
                    // differ between searches.
                    while (resBag.TryTake(out dr))
                        dt.Rows.Add(dr);

                    // Only DefaultView is sorted, so bound controls show dealers in ascending ID
                    // order while dt.Rows keeps the order in which rows were added.
                    dt.DefaultView.Sort = "DealerID ASC";
                    // Marks every added row as Unchanged, so later edits in the view show up as
                    // modifications against the search result.
                    dt.AcceptChanges();

                }




            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// To convert datatable into price book category save list
        /// </summary>
        private List<DealerPriceBookCategory> ConvertDataTable()
        {
            try
            {
                List<int> NetworkIDList = null;

                // The rule for choosing networks is the same one used when the table was built.
                // The view's NetworkID should therefore still be the one used at the last search,
                // or the "<ID>ID" columns read below may not exist.
                if (dealerPriceBookCategoryView.NetworkID == 0)
                {
                    NetworkIDList = (from s in dealerPriceBookCategoryView.NetworkList.FindAll(s => s != null && s.ID != 0) select s.ID).ToList();
                }
                else
                {
                    NetworkIDList = (from s in dealerPriceBookCategoryView.NetworkList.FindAll(s => s != null && s.ID == dealerPriceBookCategoryView.NetworkID) select s.ID).ToList();
                }

                List<DealerPriceBookCategory> dealerPriceBookCategoryList = null;
                DealerPriceBookCategory dpbc = null;
                DateTime EffectiveDateLocal = dealerPriceBookCategoryView.EffectiveDate;


                // Returns null when there is no table or it has no rows. GenerateSaveList and
                // OnSave treat that as "nothing to save".
                if (dealerPriceBookCategoryView.DealerPriceBookDT != null && dealerPriceBookCategoryView.DealerPriceBookDT.Rows.Count > 0)
                {
                    dealerPriceBookCategoryList = new List<DealerPriceBookCategory>();
                    foreach (DataRow dr in dealerPriceBookCategoryView.DealerPriceBookDT.Rows)
                    {
                        // Each table row produces one record per network. For example, 2 dealer
                        // rows and 3 networks give 6 records. A DBNull category ID becomes 0, and
                        // the effective date is the one the view holds at save time.
                        NetworkIDList.ForEach(i =>
                        {
                            // The record carries the category currently shown in the table. Save
                            // depends on this value for filtering before it overwrites it with the
                            // target category.
                            dpbc = new DealerPriceBookCategory
                            {
                                EffectiveDate = EffectiveDateLocal,
                                PriceBookCategoryID = (dr[i.ToString() + "ID"] == DBNull.Value ? 0 : int.Parse(dr[i.ToString() + "ID"].ToString())),
                                NetworkID = i,
                                Dealer = new Common.wsUtilityAPI.ReferenceData { ID = int.Parse(dr["DealerID"].ToString()) },
                                CreatedUserID = LoggedInEmployeeLocal,
                            };

                            dealerPriceBookCategoryList.Add(dpbc);
                        });

                    }
                }
                return dealerPriceBookCategoryList;

            }
            catch (Exception ex)
            {

                throw;
            }
        }

        /// <summary>
        /// To generate save list
        /// </summary>
        private List<DealerPriceBookCategory> GenerateSaveList()
        {
            try
            {
                List<DealerPriceBookCategory> dealerPriceBookCategorySaveList = null;
                DateTime EffectiveDateLocal = dealerPriceBookCategoryView.EffectiveDate;

                //change option convert datatable first
                if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByConfigurationTable ||
                   dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByFromCategoryAndBelongTo)
                {

                    // Both table-based options start from the full set of table records. They
                    // differ only in the filtering that follows.
                    List<DealerPriceBookCategory> dealerPriceBookCategoryList = ConvertDataTable();
                    if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByConfigurationTable)
                    {
                        dealerPriceBookCategorySaveList = dealerPriceBookCategoryList;
                    }
                    else if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByFromCategoryAndBelongTo)
                    {
                        //if change from = none, send all
                        if (dealerPriceBookCategoryView.ChangeFromPriceBookCategoryID == 0)
                        {
                            dealerPriceBookCategorySaveList = dealerPriceBookCategoryList;
                        }
                        else
                        {
                            //filter from pricebookcategory
                            if (dealerPriceBookCategoryList != null)
                            {
                                dealerPriceBookCategorySaveList = dealerPriceBookCategoryList.FindAll(s => s.PriceBookCategoryID == dealerPriceBookCategoryView.ChangeFromPriceBookCategoryID);
                            }

                        }
                    }

                }
                else //By Dealer Network List
                {
                    // When neither table option is chosen, records come only from the dealer and
                    // network pairs selected in the view. Their PriceBookCategoryID is left unset
                    // here because Save assigns it.
                    List<DealerNetwotk> selectedDealerNetworks = dealerPriceBookCategoryView.SelectedDealerNetworks;

                    if (selectedDealerNetworks != null && selectedDealerNetworks.Count > 0)
                    {
                        dealerPriceBookCategorySaveList = new List<DealerPriceBookCategory>();
                        DealerPriceBookCategory dealerPriceBookCategory = null;

                        selectedDealerNetworks.ForEach(dn =>
                        {
                            dealerPriceBookCategory = new DealerPriceBookCategory
                                {

                                    EffectiveDate = EffectiveDateLocal,
                                    NetworkID = dn.NetworkID,
                                    Dealer = new Common.wsUtilityAPI.ReferenceData { ID = dn.DealerID },
                                    CreatedUserID = LoggedInEmployeeLocal
                                };

                            dealerPriceBookCategorySaveList.Add(dealerPriceBookCategory);
                        });
                    }

                }
                // Can return null: when the table is empty, or when no dealer networks are
                // selected. OnSave then reports "No Data Saved".
                return dealerPriceBookCategorySaveList;


            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// To save price book category
        /// </summary>
        /// <param name="saveList"></param>
        private bool Save(List<DealerPriceBookCategory> saveList)
        {
            try
            {
                // An empty or null list returns true without calling the model. OnSave already
                // rejects that case before it gets here.
                if (saveList != null && saveList.Count > 0)
                {
                    // If change from By Category To option, filter by belong to category
                    int BelongToCategoryID = 0;
                    if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByFromCategoryAndBelongTo)
                    {
                        BelongToCategoryID = dealerPriceBookCategoryView.BelongToCategoryID;
                        // For the from-category/belong-to option, only rows currently in the
                        // belong-to category are kept. This filters on top of the from-category
                        // filter already applied in GenerateSaveList. A belong-to of 0 (Not Set)
                        // keeps every row, as the confirmation's "all dealers (searched)" says.
                        saveList = saveList.FindAll(fa => BelongToCategoryID == 0 || fa.PriceBookCategoryID == BelongToCategoryID);
                    }

                    // The target category replaces each record's current category only after the
                    // belong-to filter. That filter compares against the current value, so running
                    // this step first would make it keep all rows or none. The records are changed
                    // in place, so they are the same objects GenerateSaveList returned.
                    saveList.ForEach(s => { s.PriceBookCategoryID = dealerPriceBookCategoryView.ApplyCategoryID; });

                    // The model's result is only tested for null. A null result is reported as a
                    // failed save, and any non-null list counts as success.
                    List<DealerPriceBookCategory> result = dealerPriceBookCategoryModel.PriceBookCategorySave(saveList);

                    if (result == null)
                        return false;

                }

                return true;
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Builds the question shown to the user before saving. It describes which dealers will
        /// change, the target category, and the effective date.
        /// </summary>
        private string SaveConfirmation()
        {
            try
            {
                string message = String.Empty;
                string belongto = String.Empty;
                string changetocategoryname = String.Empty;

                // The first two branches follow the same option and belong-to rules that Save uses
                // for filtering, so the wording matches the rows that will actually be changed.
                if(dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByConfigurationTable
                    || ( dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByFromCategoryAndBelongTo  
                           && dealerPriceBookCategoryView.BelongToCategoryID == 0)) 
                {
                    belongto = mCommon.TranslateText ("all dealers (searched)"); 
                }
                // 2- By Pricebook Category and Belong To(Categories Option)
                else if(dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ChangeByFromCategoryAndBelongTo
                     && dealerPriceBookCategoryView.BelongToCategoryID != 0)
                {
                    // The belong-to category's name is upper-cased and followed by "category". If
                    // the ID is not in the list, the name part is left empty but the leading
                    // phrase is kept.
                    belongto = mCommon.TranslateText ("all dealers (searched) belong to") + " "
                             +(dealerPriceBookCategoryView.PriceBookCategoryList.Find(s=>s.ID == dealerPriceBookCategoryView.BelongToCategoryID ) != null ?
                                 dealerPriceBookCategoryView.PriceBookCategoryList.Find(s => s.ID == dealerPriceBookCategoryView.BelongToCategoryID).Name.ToUpper() +" "+ mCommon.TranslateText ("category") : string.Empty);                    
                }
                // By Dealer Network
                else
                {
                    belongto = mCommon.TranslateText ("selected dealers");
                }

                // The target category is found the same way. An ID missing from the list leaves
                // this part empty, which gives a double space in the sentence.
                changetocategoryname = dealerPriceBookCategoryView.PriceBookCategoryList.Find(s => s.ID == dealerPriceBookCategoryView.ApplyCategoryID) == null ?
                    string.Empty : dealerPriceBookCategoryView.PriceBookCategoryList.Find(s => s.ID == dealerPriceBookCategoryView.ApplyCategoryID).Name.ToUpper() + " " + mCommon.TranslateText ("category");


                // The effective date is written as day, abbreviated month and four-digit year,
                // using the current culture's month names.
                message = mCommon.TranslateText ("Do you want to update") + " " + belongto + " " + mCommon.TranslateText ("to") + 
                    " "+ changetocategoryname +" "+ mCommon.TranslateText ("in effect from") + " " + string.Format ("{0:dd/MMM/yyyy}",
                    dealerPriceBookCategoryView.EffectiveDate) + "?";

                return message;
            }
            catch (Exception ex)
            {

                throw;
            }


        }

        /// <summary>
        /// Validation
        /// </summary>
        private bool Validate()
        {
            try
            {
                // Choosing no change option is a validation message for the user rather than an
                // error, and it stops the other checks.
                if (dealerPriceBookCategoryView.ChangePriceBookCategoryOption == (int)ChangePriceBookCategoryOptions.ByNotSet)
                {
                    dealerPriceBookCategoryView.ValidationMessage = mCommon.TranslateText ("Please select valid price book category change option");
                    return false;
                }


                //Effective from validation
                if (cSession.SystemSettings != null && cSession.SystemSettings != null
                    && cSession.SystemSettings.Tables["tblSystemSetting"] != null
                    && cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011").Length > 0
                    && cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011")[0] != null)
                {

                    DateTime effectiveDate = DateTime.MinValue;

                    if (DateTime.TryParse(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=1011")[0]["Value"].ToString(), out effectiveDate))
                    {
                        // The check is strict less-than, so an effective date equal to the
                        // setting's date passes.
                        if (dealerPriceBookCategoryView.EffectiveDate < effectiveDate)
                        {
                            dealerPriceBookCategoryView.ValidationMessage = mCommon.TranslateText ("Effective from must be greater than or equal to price book activation date");
                            return false;
                        }
                    }
                    else
                    {
                        // A setting that is missing or cannot be parsed sets ErrorMessage instead
                        // of ValidationMessage and blocks saving.
                        dealerPriceBookCategoryView.ErrorMessage = mCommon.TranslateText ("Invalid price book activation date found");
                        return false;
                    }

                }
                else
                {
                    dealerPriceBookCategoryView.ErrorMessage = mCommon.TranslateText ("System setting not found");
                    return false;
                }

                return true;


            }
            catch (Exception ex)
            {
                throw;
            }
        }

        #endregion


        #region Public Functions
        /// <summary>
        /// OnLoad of form
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                //to initialize controls
                Initialize();

                //to bind values
                //bind lookups
                BindLookups();


            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// OnSearch of form
        /// </summary> 
        public void OnSearch()
        {
            try
            {
                // Each search replaces the table the view shows, which discards any edits made to
                // the previous table.
                ListDealerPriceBook();
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// OnSave of form
        /// </summary> 
        public bool OnSave()
        {
            try
            {

                // Saving runs in this order: validate, confirm, build the save list, then save.
                // Declining the confirmation returns false without setting any message.
                if (Validate())
                {
                    // The confirmation is shown before the save list is built, so a user can
                    // confirm and still get "No Data Saved" if no rows qualify.
                    if (dealerPriceBookCategoryView.Confirm(SaveConfirmation()))
                    {

                        List<DealerPriceBookCategory> saveList = GenerateSaveList();

                        if (saveList != null && saveList.Count > 0)
                        {
                            if (Save(saveList))
                            {
                                dealerPriceBookCategoryView.ShowMessage = mCommon.TranslateText ("Successfully Saved");
                                return true;
                            }
                            else
                            {
                                // A failed save sets ErrorMessage and falls through to return
                                // false.
                                dealerPriceBookCategoryView.ErrorMessage = mCommon.TranslateText ("Save Failed");
                            }

                        }
                        else
                        {
                            dealerPriceBookCategoryView.ValidationMessage = mCommon.TranslateText ("No Data Saved");
                            return false;
                        }

                    }
                }
                // Reached when validation fails, the user declines, or the save fails. In each of
                // these cases OnSave returns false.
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
