/*
 * Updates in-memory despatch rows when a connection component is despatched during an import. It
 * links the component row to a despatch detail for its product, either reusing an existing detail
 * or appending a new one to dtDespatchDetail, and keeps QtyDespatched on despatch details and
 * DispatchedQty on sale order details in step. When an earlier component already held that detail,
 * or has product type 1 or 5, its tracking values move to the new component and its counts are
 * taken back. Every change is a write to the DataRow objects passed in, and nothing is saved here.
 * Two static predicates match connection rows by their active, despatched, tariff and connection
 * fields.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Model;
namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        /// <summary>
        /// ndcc is the component being despatched, and availConn supplies the DespatchID for a new
        /// detail. idespatDetailID is a counter shared across calls, so the caller must pass the
        /// same variable each time to keep new detail IDs distinct.
        /// </summary>
        private void despatchConnComponent(DataRow ndcc, IEnumerable<DataRow> despatchedDetails, IEnumerable<DataRow> despatchedConnComponents, DataRow availConn, DataTable dtDespatchDetail, ref int idespatDetailID, IEnumerable<DataRow> saleOrderDetails)
        {
            // ToList copies only references, so Find returns the same DataRow objects the caller
            // holds, and every write below lands in those rows. If several details share a
            // product, the first match wins.
            var despatchedDetail = despatchedDetails.ToList().Find(f =>
            f.Field<int>("ProductID") == ndcc.Field<int>("ProductID"));

            if (despatchedDetail != null)
            {
                ndcc["DespatchDetailID"] = despatchedDetail["DespatchDetailID"];
                // The count rises by one per component, so 3 becomes 4.
                despatchedDetail["QtyDespatched"] = int.Parse(despatchedDetail["QtyDespatched"].ToString()) + 1;
                var saleOrderDetail = saleOrderDetails.ToList().Find(f =>
                f.Field<int>("SaleOrderDetailID") == despatchedDetail.Field<int>("SaleOrderDetailID"));
                // If no sale order detail matches, it is skipped. The despatch count has still
                // changed, but the order count stays as it was.
                if (saleOrderDetail != null)
                {
                    saleOrderDetail["DispatchedQty"] = int.Parse(saleOrderDetail["DispatchedQty"].ToString()) + 1;
                }

                // Looks for a component that already holds this detail. The HasValue test runs
                // first, so rows with a null DespatchDetailID are skipped instead of making
                // Field<int> throw on DBNull.
                var despatchedConnComponent = despatchedConnComponents.ToList().Find(f =>
                    f.Field<int?>("DespatchDetailID").HasValue && f.Field<int>("DespatchDetailID") == despatchedDetail.Field<int>("DespatchDetailID"));

                if (despatchedConnComponent != null)
                {
                    // The earlier component gives up its place, so the detail for its product
                    // loses one. If that is the same detail incremented above, the +1 and -1
                    // cancel, taking 4 back to 3, because the old component is unlinked further
                    // down.
                    var despatchedDetaildespatchedConnComponent = despatchedDetails.ToList().Find(f =>
                   f.Field<int>("ProductID") == int.Parse(despatchedConnComponent["ProductID"].ToString()));

                    if (despatchedDetaildespatchedConnComponent != null)
                    {
                        despatchedDetaildespatchedConnComponent["QtyDespatched"] = int.Parse(despatchedDetaildespatchedConnComponent["QtyDespatched"].ToString()) - 1;
                        var saleOrderDetail_ = saleOrderDetails.ToList().Find(f =>
                          f.Field<int>("SaleOrderDetailID") == despatchedDetaildespatchedConnComponent.Field<int>("SaleOrderDetailID"));
                        if (saleOrderDetail_ != null)
                        {
                            saleOrderDetail_["DispatchedQty"] = int.Parse(saleOrderDetail_["DispatchedQty"].ToString()) - 1;
                        }
                    }


                    // Tracking values are handed over only when the old component has one, so an
                    // untracked old component leaves ndcc's own values in place. The old row is
                    // then cleared so the item is not held by both rows.
                    if (despatchedConnComponent["TrackableItemID"] != DBNull.Value)
                    {
                        ndcc["TrackableItemID"] = despatchedConnComponent["TrackableItemID"];
                        ndcc["TrackableInfo"] = despatchedConnComponent["TrackableInfo"];
                        despatchedConnComponent["TrackableItemID"] = DBNull.Value;
                        despatchedConnComponent["TrackableInfo"] = DBNull.Value;
                    }
                    // Unlinking stops the old component from matching the DespatchDetailID lookup
                    // above on a later call.
                    despatchedConnComponent["DespatchDetailID"] = DBNull.Value;
                }
                else
                {
                    // No component holds this detail, so the first despatched component with the
                    // same product type, 1 or 5, is taken over instead. Other types keep only the
                    // count change above.
                    if (ndcc.Field<int>("ProductTypeID") == 1)
                    {
                        var despatchedConnComponentHandset = despatchedConnComponents.ToList().Find(f =>
                    f.Field<int?>("ProductTypeID") == 1);

                        if (despatchedConnComponentHandset != null)
                        {
                            var despatchedDetaildespatchedConnComponentHandset = despatchedDetails.ToList().Find(f =>
                         f.Field<int>("ProductID") == int.Parse(despatchedConnComponentHandset["ProductID"].ToString()));

                            if (despatchedDetaildespatchedConnComponentHandset != null)
                            {
                                despatchedDetaildespatchedConnComponentHandset["QtyDespatched"] = int.Parse(despatchedDetaildespatchedConnComponentHandset["QtyDespatched"].ToString()) - 1;
                                var saleOrderDetail_ = saleOrderDetails.ToList().Find(f =>
                           f.Field<int>("SaleOrderDetailID") == despatchedDetaildespatchedConnComponentHandset.Field<int>("SaleOrderDetailID"));
                                if (saleOrderDetail_ != null)
                                {
                                    saleOrderDetail_["DispatchedQty"] = int.Parse(saleOrderDetail_["DispatchedQty"].ToString()) - 1;
                                }
                            }
                            // Unlike the branch above, values are copied even when the source
                            // TrackableItemID is DBNull, so ndcc can end up with null tracking
                            // values.
                            ndcc["TrackableItemID"] = despatchedConnComponentHandset["TrackableItemID"];
                            ndcc["TrackableInfo"] = despatchedConnComponentHandset["TrackableInfo"];
                            despatchedConnComponentHandset["TrackableItemID"] = DBNull.Value;
                            despatchedConnComponentHandset["TrackableInfo"] = DBNull.Value;
                            despatchedConnComponentHandset["DespatchDetailID"] = DBNull.Value;
                        }
                    }
                    else if (ndcc.Field<int>("ProductTypeID") == 5)
                    {
                        // This is the same hand-over as for type 1, restricted to components of
                        // product type 5.
                        var despatchedConnComponentSIM = despatchedConnComponents.ToList().Find(f =>
                    f.Field<int?>("ProductTypeID") == 5);

                        if (despatchedConnComponentSIM != null)
                        {
                            var despatchedDetaildespatchedConnComponentSIM = despatchedDetails.ToList().Find(f =>
                         f.Field<int>("ProductID") == int.Parse(despatchedConnComponentSIM["ProductID"].ToString()));

                            if (despatchedDetaildespatchedConnComponentSIM != null)
                            {
                                despatchedDetaildespatchedConnComponentSIM["QtyDespatched"] = int.Parse(despatchedDetaildespatchedConnComponentSIM["QtyDespatched"].ToString()) - 1;
                                var saleOrderDetail_ = saleOrderDetails.ToList().Find(f =>
                           f.Field<int>("SaleOrderDetailID") == despatchedDetaildespatchedConnComponentSIM.Field<int>("SaleOrderDetailID"));
                                if (saleOrderDetail_ != null)
                                {
                                    saleOrderDetail_["DispatchedQty"] = int.Parse(saleOrderDetail_["DispatchedQty"].ToString()) - 1;
                                }
                            }
                            ndcc["TrackableItemID"] = despatchedConnComponentSIM["TrackableItemID"];
                            ndcc["TrackableInfo"] = despatchedConnComponentSIM["TrackableInfo"];
                            despatchedConnComponentSIM["TrackableItemID"] = DBNull.Value;
                            despatchedConnComponentSIM["TrackableInfo"] = DBNull.Value;
                            despatchedConnComponentSIM["DespatchDetailID"] = DBNull.Value;
                        }
                    }
                }
            }
            else
            {
                // No detail exists yet for this product, so one is created with quantity 1 under
                // the despatch given by availConn.
                var newRow = dtDespatchDetail.NewRow();
                newRow["DespatchID"] = availConn["DespatchID"];
                // Each new row takes the counter's current value, and the counter is then
                // decremented. A caller starting at -1 gets -1, -2 and -3 over three new details.
                newRow["DespatchDetailID"] = idespatDetailID;
                newRow["SaleOrderDetailID"] = ndcc.Field<int>("SaleOrderDetailID");
                newRow["ProductID"] = ndcc.Field<int>("ProductID");
                newRow["QtyDespatched"] = 1;
                // The creating employee comes from the current session, not from the imported
                // rows.
                newRow["CreatedEmployeeID"] = cSession.LogedInEmployeeID;
                dtDespatchDetail.Rows.Add(newRow);
                ndcc["DespatchDetailID"] = idespatDetailID;
                idespatDetailID--;
                // The matching sale order detail is found through ndcc's own SaleOrderDetailID,
                // because the new detail was built from it.
                var saleOrderDetail = saleOrderDetails.ToList().Find(f =>
                f.Field<int>("SaleOrderDetailID") == ndcc.Field<int>("SaleOrderDetailID"));
                if (saleOrderDetail != null)
                {
                    saleOrderDetail["DispatchedQty"] = int.Parse(saleOrderDetail["DispatchedQty"].ToString()) + 1;
                }
                // The take-over runs here too. The new component still displaces an earlier
                // component of type 1 or 5, which lowers that component's detail by one while the
                // new detail starts at 1.
                if (ndcc.Field<int>("ProductTypeID") == 1)
                {
                    var despatchedConnComponentHandset = despatchedConnComponents.ToList().Find(f =>
             f.Field<int?>("ProductTypeID") == 1);

                    if (despatchedConnComponentHandset != null)
                    {
                        var despatchedDetaildespatchedConnComponentHandset = despatchedDetails.ToList().Find(f =>
                         f.Field<int>("ProductID") == int.Parse(despatchedConnComponentHandset["ProductID"].ToString()));

                        if (despatchedDetaildespatchedConnComponentHandset != null)
                        {
                            despatchedDetaildespatchedConnComponentHandset["QtyDespatched"] = int.Parse(despatchedDetaildespatchedConnComponentHandset["QtyDespatched"].ToString()) - 1;
                            var saleOrderDetail_ = saleOrderDetails.ToList().Find(f =>
                            f.Field<int>("SaleOrderDetailID") == despatchedDetaildespatchedConnComponentHandset.Field<int>("SaleOrderDetailID"));
                            if (saleOrderDetail_ != null)
                            {
                                saleOrderDetail_["DispatchedQty"] = int.Parse(saleOrderDetail_["DispatchedQty"].ToString()) - 1;
                            }
                        }
                        ndcc["TrackableItemID"] = despatchedConnComponentHandset["TrackableItemID"];
                        ndcc["TrackableInfo"] = despatchedConnComponentHandset["TrackableInfo"];
                        despatchedConnComponentHandset["TrackableItemID"] = DBNull.Value;
                        despatchedConnComponentHandset["TrackableInfo"] = DBNull.Value;
                        despatchedConnComponentHandset["DespatchDetailID"] = DBNull.Value;
                    }
                }
                else if (ndcc.Field<int>("ProductTypeID") == 5)
                {
                    var despatchedConnComponentSIM = despatchedConnComponents.ToList().Find(f =>
                f.Field<int?>("ProductTypeID") == 5);

                    if (despatchedConnComponentSIM != null)
                    {
                        var despatchedDetaildespatchedConnComponentSIM = despatchedDetails.ToList().Find(f =>
                     f.Field<int>("ProductID") == int.Parse(despatchedConnComponentSIM["ProductID"].ToString()));

                        if (despatchedDetaildespatchedConnComponentSIM != null)
                        {
                            despatchedDetaildespatchedConnComponentSIM["QtyDespatched"] = int.Parse(despatchedDetaildespatchedConnComponentSIM["QtyDespatched"].ToString()) - 1;
                            var saleOrderDetail_ = saleOrderDetails.ToList().Find(f =>
                       f.Field<int>("SaleOrderDetailID") == despatchedDetaildespatchedConnComponentSIM.Field<int>("SaleOrderDetailID"));
                            if (saleOrderDetail_ != null)
                            {
                                saleOrderDetail_["DispatchedQty"] = int.Parse(saleOrderDetail_["DispatchedQty"].ToString()) - 1;
                            }
                        }
                        ndcc["TrackableItemID"] = despatchedConnComponentSIM["TrackableItemID"];
                        ndcc["TrackableInfo"] = despatchedConnComponentSIM["TrackableInfo"];
                        despatchedConnComponentSIM["TrackableItemID"] = DBNull.Value;
                        despatchedConnComponentSIM["TrackableInfo"] = DBNull.Value;
                        despatchedConnComponentSIM["DespatchDetailID"] = DBNull.Value;
                    }
                }
            }
        }

        /// <summary>
        /// Returns true for a row that is inactive, not despatched, and shares both its tariff name
        /// and its ConnectionID with ndc. The string comparison is ordinal and treats two null
        /// tariff names as equal. A DBNull in either bool column makes Field&lt;bool&gt; throw.
        /// </summary>
        private static bool isNonDespatchedConn(DataRow f, DataRow ndc)
        {
            return !f.Field<bool>("bActive") && !f.Field<bool>("IsDespatched") && f.Field<string>("TariffNameWithProductCode")
                   == ndc.Field<string>("TariffNameWithProductCode") && f.Field<int>("ConnectionID") == ndc.Field<int>("ConnectionID");
        }

        private static bool isInactiveSameConnection(DataRow c, DataRow nonDespatchedConn)
        {
            // This is a looser match than isNonDespatchedConn. It ignores despatch state and
            // tariff and requires only an inactive row on the same connection.
            return !c.Field<bool>("bActive") && c.Field<int>("ConnectionID") == nonDespatchedConn.Field<int>("ConnectionID");
        }
    }
}
