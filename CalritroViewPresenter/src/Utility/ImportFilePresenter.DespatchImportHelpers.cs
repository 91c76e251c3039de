/*
 * Despatch-import helpers that work on in-memory DataTables. One method undoes a single item's
 * link to a non-trackable despatch line and reduces the despatched counts on that line and on its
 * sale order line. The other checks each despatch row against the imported handset and SIM tables
 * and appends bullet lists of unmatched serials to the despatch's ErrorInfo.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using Calritro.View.Interface;

namespace Calritro.View.Presenter.Utility
{
    public class ImportFilePresenter
    {
        private const int PRODUCT_TYPE_HANDSET = 1;
        private const int PRODUCT_TYPE_SIM =5;




        

        /// <summary>
        /// Undoes one unit of a non-trackable despatch for the given allocated item, then clears
        /// the item's DespatchDetailID link.
        /// </summary>
        private void LinkDespatchedItemToNonTrackaleDespatch(DataTable dtDespatchDetail, DataRow allocatedItem, EnumerableRowCollection<DataRow> saleOrderDetails)
        {
            
                    // The row is found with a DataTable.Select filter built from the item's
                    // DespatchDetailID, and only the first match is used.
                    DataRow nonTrackabledespatchedDetail = dtDespatchDetail.Select("DespatchDetailID =" + allocatedItem["DespatchDetailID"]).FirstOrDefault();

                    if (nonTrackabledespatchedDetail != null)
                    {
                        // Both counts drop by exactly one per call. For example, QtyDespatched 3
                        // becomes 2, and DispatchedQty on the sale order line with the same
                        // SaleOrderDetailID drops the same way.
                        nonTrackabledespatchedDetail["QtyDespatched"] = int.Parse(nonTrackabledespatchedDetail["QtyDespatched"].ToString()) - 1;
                        //update saleorderdetail
                        var saleOrderDetail = saleOrderDetails.ToList().Find(f => f.Field<int>("SaleOrderDetailID") == nonTrackabledespatchedDetail.Field<int>("SaleOrderDetailID"));
                        if (saleOrderDetail != null)
                        {
                            saleOrderDetail["DispatchedQty"] = int.Parse(saleOrderDetail["DispatchedQty"].ToString()) - 1;
                        }
                    }

                    // This runs even when no despatch detail row matched, so the item is always
                    // left unlinked.
                    allocatedItem["DespatchDetailID"] = DBNull.Value;
              
        }


        /// <summary>
        /// Builds the error text in two passes, first handsets and then SIMs. Each pass uses the
        /// same rule against dtConnection.
        /// </summary>
        private void GenerateSaleErrorInfo(ImportDespatch despatch, DataTable dtConnection)
        {
            string strHandsetValiErrors = string.Empty;
            string strSimValiErrors = string.Empty;

            List<DataRow> resultHandsets = despatch.TableHandsets.AsEnumerable().ToList();

            foreach (DataRow fe in despatch.Despatches.AsEnumerable())
            {
                // A despatch row counts as unmatched when no imported row's TrackableInfo equals
                // its Handset value.
                var existHandset = resultHandsets.Find(f => f.Field<string>("TrackableInfo") == fe.Field<string>("Handset"));
                if (existHandset == null)
                {
                    // An unmatched serial is reported only if dtConnection has a row for the same
                    // ConnectionID whose bActive is false.
                    var allowSale = dtConnection.AsEnumerable().ToList().Find(d => !d.Field<bool>("bActive") && d.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID") );
                    if (allowSale != null)
                    {
                        if (string.IsNullOrEmpty(strHandsetValiErrors))
                            strHandsetValiErrors = @"• " + fe.Field<string>("Handset");
                        else
                            strHandsetValiErrors += "\n• " + fe.Field<string>("Handset");
                    }
                }
            }

            //Validate sims

            List<DataRow> resultSims = despatch.TableSims.AsEnumerable().ToList();

            foreach (DataRow fe in despatch.Despatches.AsEnumerable())
            {
                var existSim = resultSims.Find(f => f.Field<string>("TrackableInfo") == fe.Field<string>("SimCard"));
                if (existSim == null)
                {
                    var allowSale = dtConnection.AsEnumerable().ToList().Find(d => !d.Field<bool>("bActive") && d.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID"));
                    if (allowSale != null)
                    {
                        if (string.IsNullOrEmpty(strSimValiErrors))
                            strSimValiErrors = @"• " + fe.Field<string>("SimCard");
                        else
                            strSimValiErrors += "\n• " + fe.Field<string>("SimCard");
                    }
                }
            }

            // Each of these two lines appends at least a newline, so ErrorInfo is never empty
            // after them.
            despatch.ErrorInfo += "\n" + (!string.IsNullOrEmpty(strHandsetValiErrors) ? "The following handsets are not matched" + "\n" + strHandsetValiErrors + "\n" : "");
            despatch.ErrorInfo += "\n" + (!string.IsNullOrEmpty(strSimValiErrors) ? "The following SIM cards are not matched" + "\n" + strSimValiErrors + "\n" : "");
            // If nothing was reported and ErrorInfo started empty, it now holds only "\n\n". That
            // whitespace is replaced by ImportDespatch.NoError.
            despatch.ErrorInfo = string.IsNullOrWhiteSpace(despatch.ErrorInfo) ? ImportDespatch.NoError : despatch.ErrorInfo;
        }
    }
}
