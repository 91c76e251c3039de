/*
 * Fills the trackable-format lookup for a dealer-return range form and searches dealer-return
 * items by a serial range, passing the result to the view. Search first validates the serial
 * input, then picks one of two paths. With a quantity, the view's current trackable ID list goes
 * to the model. Without one, the model result is filtered in memory against rows already in the
 * view's tblDealerReturnDetail table, and the skipped items are counted in a message. The model is
 * created once in the constructor and used by both the lookup and the search.
 */
using System;
using System.Data;
using System.Linq;
using System.Collections.Generic;
using Calritro.View.SaleView;
using Calritro.View.Model.Sale;
using Calritro.View.Common;
using Calritro.View.Common.wsMasterAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsProductAPI;

namespace Calritro.View.Presenter.Sale
{
    /// <summary>
    /// Contains the business logic for form DealerReturnRangeSelect.
    /// </summary>
    public class DealerReturnRangeSelectPresenter
    {
        private IDealerReturnRangeSelectView view = null;
        private DealerReturnModel model = null;
        /// <summary>
        /// Constructor for setting the view.
        /// Instantiates the DealerReturn model doing so.
        /// </summary>
        /// <param name="pView">Passed form view object.</param>
        public DealerReturnRangeSelectPresenter(IDealerReturnRangeSelectView pView)
        {
            model = new DealerReturnModel();
            view = pView;
        }
        /// <summary>
        /// Retrieves current reference data.
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // The model returns reference data of several kinds, and only entries of the data
                // type tested below feed the format combo.
                List<ReferenceData> lstReferenceData = model.DealerReturnRangeSelectLookUpList();
                List<ReferenceData> lstBaseReferenceData = null;

                //Trackable Number Format
                lstBaseReferenceData = lstReferenceData.Where(p => p.DataType == 58).ToList();
                // Entries are bound in ID order; if none has the data type, the combo gets an
                // empty list.
                if (lstBaseReferenceData != null)
                    view.TrackableFormatLookUpList = lstBaseReferenceData.OrderBy(ob => ob.ID).ToList();
                else
                    view.TrackableFormatLookUpList = null;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Rules are checked in order and the first failure's translated text is returned; an empty
        /// string means the input is valid.
        /// </summary>
        private string ValidateSearch()
        {
            try
            {
                if (view.StartSerial.Trim().Equals(string.Empty))
                {
                    return mCommon.TranslateText("Starting serial cannot be blank");
                }
                // Either a non-zero quantity or an ending serial must be given with the starting
                // serial.
                if(view.RangeQty == 0 && view.EndSerial.Trim().Equals(string.Empty))
                {
                    return mCommon.TranslateText("Quantity and ending serial both cannot be blank");
                }
                return "";
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Searches dealer return items by trackable number range.
        /// </summary>
        private void Search()
        {
            try
            {
                string sValidationMsg = ValidateSearch();

                // On failure only the error text is set, so the model is not called and the
                // previous results stay in the view.
                if (!sValidationMsg.Equals(string.Empty))
                {
                    view.ErrorMessage = sValidationMsg;
                    return;
                }

                if (view.RangeQty > 0)
                {
                    // In the quantity path the view's trackable ID list goes to the model and the
                    // result is shown without local filtering.
                    view.SearchResults = model.DealerReturnItemSearchWithTrackableNumberRange(view.DealerID, view.StartSerial, view.EndSerial, view.RangeQty, view.TrackableFormatID, view.TrackableIDList);
                }
                else
                {
                    // In the end-serial path no ID list is sent, so rows already chosen are
                    // removed below instead.
                    var dsResult = model.DealerReturnItemSearchWithTrackableNumberRange(view.DealerID, view.StartSerial, view.EndSerial, view.RangeQty, view.TrackableFormatID, string.Empty);

                    var dtTarget = view.DealerReturn != null && view.DealerReturn.Tables["tblDealerReturnDetail"] != null ? view.DealerReturn.Tables["tblDealerReturnDetail"] : null;
                    var dtSource = dsResult != null && dsResult.Tables["tblDealerReturnDetail"] != null ? dsResult.Tables["tblDealerReturnDetail"] : null;

                    // Filtering happens only when both tables have rows; otherwise the model
                    // result is shown as returned, including a null result.
                    if (dtTarget != null && dtTarget.Rows.Count > 0 && dtSource != null && dtSource.Rows.Count > 0)
                    {
                        // Left anti-join on TrackableItemID keeps only found rows with no match in
                        // the current selection. Example: found IDs 1, 2, 3 with 2 already
                        // selected leaves 1 and 3.
                        var query = from c in dtSource.AsEnumerable()
                                    join cl in dtTarget.AsEnumerable() on c.Field<int>("TrackableItemID") equals cl.Field<int>("TrackableItemID") into nf
                                    from cl in nf.DefaultIfEmpty()
                                    where cl == null
                                    select c;

                        var intGlobalCountReturns = dtSource.Rows.Count;
                        var intCountNew = query == null ? 0 : query.ToList().Count;

                        if (query != null && query.ToList().Count > 0)
                        {
                            // Clone copies only the schema, so the new table holds just the
                            // unselected rows and the result set has this one table.
                            var resultTable = dsResult.Tables["tblDealerReturnDetail"].Clone();
                            query.CopyToDataTable(resultTable, LoadOption.PreserveChanges);
                            DataSet ds = new DataSet();
                            ds.Tables.Add(resultTable);
                            view.SearchResults = ds;
                        }
                        else
                        {
                            // When every found item is already selected, the results are cleared.
                            view.SearchResults = null;
                        }

                        // Example: 5 found and 3 new gives the text "2 Items are already selected
                        // for dealer return", also shown when the results were cleared.
                        if (intGlobalCountReturns > intCountNew)
                        {
                            view.ShowMessage = (intGlobalCountReturns - intCountNew) + " " + mCommon.TranslateText("Items are already selected for dealer return");
                        }
                    }
                    else
                    {
                        view.SearchResults = dsResult;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Bind different lookups to combos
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
        /// Search the dealer return items
        /// </summary>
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
