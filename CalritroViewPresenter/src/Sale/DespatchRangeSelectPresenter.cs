/*
 * Drives the choice of trackable items for a despatch by serial range. OnFormLoad fills the
 * trackable format lookups, first from DespatchModel's lookup list and then from the
 * session-cached product class tracking tables for the view's ProductClassID. OnSearch validates
 * the serial inputs, asks the model for matching items and returns a DataSet through
 * view.SearchResults, adding a boolean bActionSelect column to each result table. When no positive
 * range quantity is given, items already held in the view's dtTrackableItems are dropped from the
 * results and their count is reported in a message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.SaleView;
using Calritro.View.Model.Sale;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common;
using System.Data;

namespace Calritro.View.Presenter.Sale
{
    public class DespatchRangeSelectPresenter
    {
       private IDespatchRangeSelectView view = null;
       private DespatchModel model = null;
        public DespatchRangeSelectPresenter(IDespatchRangeSelectView pView)
        {
            model = new DespatchModel();
            view = pView;
        }

        private void BindLookups()
        {
            try
            {
                List<ReferenceData> referenceDataList = model.DespatchRangeSelectLookUpList();

              

                // Keeps only lookup entries whose DataType is 58.
                List<ReferenceData> trackableFmtLookUpList = referenceDataList.Where(p => p.DataType == 58).ToList();

                view.TrackableFormatLookUpList = trackableFmtLookUpList;


                   
            }
            catch (Exception ex)
            {
                throw ex;
            }
            
        }

        private void LoadTrackableFormats()
        {
            try
            {

              

                // Runs only when the session cache holds both tables; otherwise
                // TrackableFormatViewList is left as it was.
                if (cSession.dsCache != null && cSession.dsCache.Tables["tblProductClassTracking"] != null && cSession.dsCache.Tables["tblTrackableFormat"] != null)
                {
                    // Joins each tracking row to its format on TrackableFormatID, then keeps the
                    // formats whose tracking row belongs to the view's ProductClassID. A format
                    // linked twice to that class therefore appears twice.
                    var ProductTrackableFmtList = from pct in cSession.dsCache.Tables["tblProductClassTracking"].AsEnumerable()
                                                  join tf in cSession.dsCache.Tables["tblTrackableFormat"].AsEnumerable()
                                                  on pct.Field<int>("TrackableFormatID") equals tf.Field<int>("TrackableFormatID")
                                                  select new { pct, tf };

                    IEnumerable<DataRow> TrackableFmtList = ProductTrackableFmtList.Where(c => c.pct.Field<int>("ProductClassID") == view.ProductClassID).Select(c => c.tf);

                    // With no matching formats, TrackableFormatViewList is not assigned, so any
                    // earlier value stays in place.
                    if (TrackableFmtList.ToList().Count > 0)
                    {
                        List<ReferenceData> TrackableFmtLookUpList = new List<ReferenceData>();
                        TrackableFmtList.ToList().ForEach(fe =>
                        {
                            // A DBNull TrackableFormatID becomes ID 0, and the name is copied as
                            // text.
                            ReferenceData referenceData = new ReferenceData
                            {
                                ID = fe["TrackableFormatID"] == DBNull.Value ? 0 : int.Parse(fe["TrackableFormatID"].ToString()),
                                Name = fe["Name"].ToString()
                            };
                            TrackableFmtLookUpList.Add(referenceData);

                        });
                        if (TrackableFmtLookUpList != null && TrackableFmtLookUpList.Count > 0)
                        {
                            view.TrackableFormatViewList = TrackableFmtLookUpList;

                        }
                        

                    }

                }

              
               
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Returns an empty string when the input is acceptable, or else the message to show. A
        /// start serial is always required, together with either a quantity or an end serial. Only
        /// a RangeQty of exactly 0 counts as a missing quantity.
        /// </summary>
        private string ValidateSearch()
        {

            try
            {
                if (view.StartSerial.Trim().Equals(string.Empty))
                {
                    return mCommon.TranslateText("Starting serial cannot be blank", "");
                    

                }

                if (view.RangeQty == 0 && view.EndSerial.Trim().Equals(string.Empty))
                {

                    return mCommon.TranslateText("Quantity and ending serial both cannot be blank", "");
                   

                }

                

                return "";
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        
          private void Search()
          {

              try
              {

                  string validationMsg = ValidateSearch();

                  if (!validationMsg.Equals(string.Empty))
                  {

                      view.ErrorMessage = validationMsg;
                      return;
                  }

               

                // A positive quantity passes the view's TrackableIDList to the model and shows the
                // result as returned, without the already-selected filtering done in the other
                // branch.
                if(view.RangeQty >0)
                {
                    //both range qty and start serial not blank
                    DataSet newDS = model.TrackableItemListForDespatchWithRange(view.SiteID, view.LocationID, view.ProductID, 1, view.SaleOrderID, view.StartSerial, view.EndSerial, view.RangeQty, view.TrackableFormatID, view.TrackableIDList);
                    // Adding the column gives every existing row a DBNull bActionSelect value.
                    if (newDS != null && newDS.Tables[0] != null) newDS.Tables[0].Columns.Add("bActionSelect", typeof(bool));
                    view.SearchResults = newDS;
                }
                else
                {

                    // With no positive quantity, an empty ID list is passed, and items the view
                    // already holds are filtered out below instead.
                    DataSet itemSerialDS = model.TrackableItemListForDespatchWithRange(view.SiteID, view.LocationID, view.ProductID, 1, view.SaleOrderID, view.StartSerial, view.EndSerial, view.RangeQty, view.TrackableFormatID,string.Empty);


                    DataTable itemSerialAddedDT = view.dtTrackableItems!=null ? view.dtTrackableItems: null;
                    DataTable itemSerialDT = itemSerialDS !=null ? itemSerialDS.Tables["tblTrackableItem"] : null;

                    if (itemSerialAddedDT != null && itemSerialAddedDT.Rows.Count >0 && itemSerialDT!=null && itemSerialDT.Rows.Count > 0)
                    {

                        // A left join kept only where no match exists: the returned items whose
                        // TrackableItemID is not already in dtTrackableItems.
                        var newSerialLists = from i in itemSerialDT.AsEnumerable()
                                             join e in itemSerialAddedDT.AsEnumerable()
                                             on i.Field<int>("TrackableItemID") equals e.Field<int>("TrackableItemID")
                                             into nf
                                             from cl in nf.DefaultIfEmpty()

                                             where cl == null
                                             select i;
                        
                        
                        // Example: 10 items returned and 3 already added give existSerialCount 10
                        // and newSerialCount 7, so 7 rows are shown and the message reports 3
                        // items already selected.
                        int existSerialCount = itemSerialDT.Rows.Count;
                        int newSerialCount = newSerialLists == null ? 0  : newSerialLists.ToList().Count;

                        if (newSerialLists != null && newSerialLists.ToList().Count > 0)
                        {

                            // Clone copies the schema without rows. bActionSelect is added before
                            // copying so the new table carries the same extra column as the other
                            // branches.
                            DataTable newTrackItemsDT = itemSerialDS.Tables["tblTrackableItem"].Clone();
                            newTrackItemsDT.Columns.Add("bActionSelect", typeof(bool));
                            newSerialLists.CopyToDataTable(newTrackItemsDT, LoadOption.PreserveChanges);
                            DataSet newSerialDS = new DataSet();
                            newSerialDS.Tables.Add(newTrackItemsDT);


                            view.SearchResults = newSerialDS;
                        }
                        else
                        {
                            // When every returned item is already added, the results are cleared,
                            // and the message below still reports how many were skipped.
                            view.SearchResults = null;

                        }
                        if (existSerialCount > newSerialCount)
                        {
                            view.ShowMessage = (existSerialCount - newSerialCount) + " " + mCommon.TranslateText("items are already selected for despatch", "");
                        }

                    }
                    else
                    {
                        // When nothing has been added yet or no rows were found, the whole DataSet
                        // is shown unfiltered, with the extra column added to tblTrackableItem.
                        if (itemSerialDS != null && itemSerialDS.Tables["tblTrackableItem"] != null) itemSerialDS.Tables["tblTrackableItem"].Columns.Add("bActionSelect", typeof(bool));

                        view.SearchResults = itemSerialDS;

                    }

                }
               
                                

              }
              catch (Exception ex)
              {
                  throw ex;
              }
          }



        public void OnFormLoad()
        {
            
            try
            {
                
               // Fills the model's format lookup list first, then the formats for the view's
               // product class from the session cache.
               BindLookups();
              
               LoadTrackableFormats();
                
            }
            catch (Exception ex)
            {

                throw ex;
            }


        }

        public void OnSearch()
        {
            try
            {
                Search();

               

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }



    }
}
