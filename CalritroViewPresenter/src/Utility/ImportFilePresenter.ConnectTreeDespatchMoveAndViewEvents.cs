/*
 * Handles the import screen's presenter actions and, for connect-tree imports, moves despatch data
 * from a connection whose tariff changed onto a connection that has not been despatched and
 * already carries the new tariff. The swap routine works directly on the in-memory DataTables
 * passed in. It tracks rows through an IsDespatched column that it adds to the connection table,
 * exchanges identity fields between two connection rows, re-points component DespatchDetailID
 * values, and adds import rows it cannot handle to the caller's failed list. OnLoad sets the view
 * title, OnFind copies the view's file name into the presenter field, and OnImport picks the
 * import routine from the view's ImportType.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.UtilityView;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsStockAPI;
using Calritro.View.Model.Import;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common.wsPriceBookAPI;
using System.Data;

namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        /// <summary>
        /// For each import row with a tariff, finds the inactive, succeeded connection with the
        /// same trimmed phone number. If that connection's tariff differs, the first non-despatched
        /// connection already on the import tariff takes over its despatch, phone and reference
        /// data, and the two rows swap those values. Import rows with no such target get an Error
        /// text, are added to failedList, and set bFoundDespathedTariffChanged. The edits stay
        /// uncommitted in the tables, so the caller decides whether to accept them.
        /// </summary>
        private void ChangeB2BConnectTreeImportDespatchedComponentsWithNonDespatchedComponents(DataTable dtImport, DataTable dtConnection,
            DataTable dtConnectionComponent, DataTable dtDespatch, DataTable dtDespatchDetail, DataTable dtSaleOrderDetail,
            DataTable dtSaleOrderItem, ref bool bFoundDespathedTariffChanged, List<DataRow> failedList)
        {
            // These hold the target row's values while they are overwritten, so they can be
            // written back onto the source connection to complete the swap.
            string sPhonenumber = string.Empty;
            string sExistingPhoneNumberForUpgrade = string.Empty;
            string sConnectionStatus = string.Empty;
            string sUserName = string.Empty;
            string sPacNumber = string.Empty;
            string sReference = string.Empty;
            string sAltReference = string.Empty;

            int iUpdatedEmployee = 0;

            try
            {
                EnumerableRowCollection<DataRow> availConnections;

                if (dtImport != null && dtImport.Rows.Count > 0)
                {
                    // The marker column is added on first use with a default of false, so every
                    // existing row starts as not despatched. The queries below read it and would
                    // throw if it were missing.
                    if (!dtConnection.Columns.Contains("IsDespatched"))
                    {
                        DataColumn dc = new DataColumn("IsDespatched", typeof(bool));
                        dc.DefaultValue = false;
                        dtConnection.Columns.Add(dc);
                    }

                    // Both queries are lazy and run again on each ToList or foreach, so later
                    // passes of the loop see values changed by earlier swaps. Field<bool> requires
                    // bActive and IsSucceed to be non-null.
                    availConnections = dtConnection.AsEnumerable().Where(c => c.Field<bool>("bActive") == false && c.Field<bool>("IsSucceed") == true); //Same Ph, New Tariff
                    EnumerableRowCollection<DataRow> importTariffs = dtImport.AsEnumerable().Where(ih => ih.Field<string>("Tariff") != String.Empty);

                    if ((availConnections.ToList().Count > 0) && (importTariffs.ToList().Count > 0))
                    {
                        foreach (DataRow convWithTariff in importTariffs)
                        {
                            // Takes the first match in table order, so later rows with the same
                            // phone number are never used. Because a swap rewrites this row's
                            // PhoneNumber, a later import row with the original number may match a
                            // different row or none.
                            DataRow availConn = availConnections.ToList().Find( //Properties which match in converted and available
                                    delegate (DataRow availableConn)
                                    {
                                        return availableConn.Field<string>("PhoneNumber").Trim() == convWithTariff.Field<string>("PhoneNumber").Trim(); ;
                                    }
                                    );

                            if (availConn != null)
                            {
                                // A matching connection that is already on the import tariff has
                                // nothing to move, so the row is skipped without being reported.
                                if ((availConn.Field<string>("TariffNameWithProductCode")).Trim() != convWithTariff.Field<string>("Tariff").Trim())
                                {
                                    //Get parent connection's components                                     
                                    var despatchedDetails =
                                         (from d in dtDespatch.AsEnumerable()
                                          join dd in dtDespatchDetail.AsEnumerable() on d.Field<int>("DespatchID") equals dd.Field<int>("DespatchID")
                                          select new { d, dd }).Where(c => c.dd.Field<int?>("SaleOrderConnectionID") == availConn.Field<int>("ConnectionID")).Select(c => c.dd);

                                    // Alongside despatchedDetails, which holds the despatch detail
                                    // rows whose SaleOrderConnectionID is the source connection,
                                    // this collects the source connection's component rows. Both
                                    // queries are lazy and are read after the swap, but they
                                    // filter on the source's ConnectionID, which the swap never
                                    // changes.
                                    var despatchedConnComponents =
                                     (from c in dtConnection.AsEnumerable()
                                      join cc in dtConnectionComponent.AsEnumerable() on c.Field<int>("ConnectionID") equals cc.Field<int>("ConnectionID")
                                      select new { c, cc }).Where(c => c.c.Field<int>("ConnectionID") == availConn.Field<int>("ConnectionID")).Select(c => c.cc);

                                    // Candidate targets are all connections not yet marked
                                    // despatched whose trimmed tariff equals the import tariff,
                                    // including rows outside availConnections. Rows marked in
                                    // earlier passes drop out, so two import rows cannot claim the
                                    // same target.
                                    EnumerableRowCollection<DataRow> nonDespatchedConnections = dtConnection.AsEnumerable().Where(c => c.Field<bool>("IsDespatched") == false && c.Field<string>("TariffNameWithProductCode").Trim() == convWithTariff.Field<string>("Tariff").Trim());

                                    if (nonDespatchedConnections != null)
                                    {
                                        if (nonDespatchedConnections.ToList().Count > 0)
                                        {
                                            bool bConnectionReplaced = false;

                                            // Only the first candidate is used; the flag stops any
                                            // further swap, and the break below leaves the loop.
                                            foreach (DataRow connectionRow in nonDespatchedConnections)
                                            {
                                                if (!bConnectionReplaced)
                                                {
                                                    // Looks the current row up again by ConnectionID in
                                                    // a fresh list; with unique IDs this returns
                                                    // connectionRow itself.
                                                    DataRow nonDespatchedConn = nonDespatchedConnections.ToList().Find(
                                                            delegate (DataRow x)
                                                            {
                                                                return connectionRow["ConnectionID"].Equals(x["ConnectionID"]);
                                                            }
                                                            );

                                                    if (nonDespatchedConn != null)
                                                    {
                                                        var nonDespatchedConnComponents = (from c in dtConnection.AsEnumerable()
                                                                                           join cc in dtConnectionComponent.AsEnumerable() on c.Field<int>("ConnectionID") equals cc.Field<int>("ConnectionID")
                                                                                           select new { c, cc }).Where(c => c.c.Field<int>("ConnectionID") == nonDespatchedConn.Field<int>("ConnectionID")).Select(c => c.cc);

                                                        if (nonDespatchedConnComponents.ToList().Count > 0)
                                                        {
                                                            // Each target component whose SaleOrderDetailID
                                                            // matches one of the source's despatched details
                                                            // takes that detail's DespatchDetailID, so the
                                                            // despatch now points at the target's components.
                                                            // Two null SaleOrderDetailIDs count as a match,
                                                            // because lifted int? equality treats nulls as
                                                            // equal. Components with no match keep their current
                                                            // value.
                                                            nonDespatchedConnComponents.ToList().ForEach(component =>
                                                            {
                                                                DataRow despatchedDetail = despatchedDetails.FirstOrDefault(dd => dd.Field<int?>("SaleOrderDetailID") == component.Field<int?>("SaleOrderDetailID"));
                                                                if (despatchedDetail != null)
                                                                {
                                                                    component["DespatchDetailID"] = despatchedDetail["DespatchDetailID"];
                                                                }
                                                            });
                                                        }

                                                        // The target now owns the source's despatch, and the
                                                        // marker keeps it out of later candidate lists.
                                                        nonDespatchedConn["IsDespatched"] = true;
                                                        nonDespatchedConn["DespatchID"] = availConn["DespatchID"];

                                                        // DBNull is saved as empty text, or 0 for the
                                                        // employee, so the write-back below stores non-null
                                                        // values. Convert.ToInt32 throws on non-numeric
                                                        // text, which reaches the catch and rolls the tables
                                                        // back.
                                                        sPhonenumber = nonDespatchedConn["PhoneNumber"] == DBNull.Value ? "" : nonDespatchedConn["PhoneNumber"].ToString();
                                                        sExistingPhoneNumberForUpgrade = nonDespatchedConn["ExistingPhoneNumberForUpgrade"] == DBNull.Value ? "" : nonDespatchedConn["ExistingPhoneNumberForUpgrade"].ToString();
                                                        sConnectionStatus = nonDespatchedConn["ConnectionStatus"] == DBNull.Value ? "" : nonDespatchedConn["ConnectionStatus"].ToString();
                                                        sUserName = nonDespatchedConn["UserName"] == DBNull.Value ? "" : nonDespatchedConn["UserName"].ToString();
                                                        sPacNumber = nonDespatchedConn["PACNumber"] == DBNull.Value ? "" : nonDespatchedConn["PACNumber"].ToString();
                                                        sReference = nonDespatchedConn["Reference"] == DBNull.Value ? "" : nonDespatchedConn["Reference"].ToString();
                                                        sAltReference = nonDespatchedConn["AlternativeReference"] == DBNull.Value ? "" : nonDespatchedConn["AlternativeReference"].ToString();
                                                        iUpdatedEmployee = nonDespatchedConn["UpdatedEmployeeID"] == DBNull.Value ? 0 : Convert.ToInt32((nonDespatchedConn["UpdatedEmployeeID"].ToString()));

                                                        // Copies the source's identity fields onto the
                                                        // target and maps DBNull to empty text or 0.
                                                        // ConnectionStatus is the exception: it is copied as
                                                        // is, so DBNull is copied too.
                                                        nonDespatchedConn["PhoneNumber"] = availConn["PhoneNumber"] == DBNull.Value ? "" : availConn["PhoneNumber"];
                                                        nonDespatchedConn["ExistingPhoneNumberForUpgrade"] = availConn["ExistingPhoneNumberForUpgrade"] == DBNull.Value ? "" : availConn["ExistingPhoneNumberForUpgrade"];
                                                        nonDespatchedConn["ConnectionStatus"] = availConn["ConnectionStatus"];
                                                        nonDespatchedConn["UserName"] = availConn["UserName"] == DBNull.Value ? "" : availConn["UserName"];
                                                        nonDespatchedConn["PACNumber"] = availConn["PACNumber"] == DBNull.Value ? "" : availConn["PACNumber"];
                                                        nonDespatchedConn["Reference"] = availConn["Reference"] == DBNull.Value ? "" : availConn["Reference"];
                                                        nonDespatchedConn["AlternativeReference"] = availConn["AlternativeReference"] == DBNull.Value ? "" : availConn["AlternativeReference"];
                                                        nonDespatchedConn["UpdatedEmployeeID"] = availConn["UpdatedEmployeeID"] == DBNull.Value ? 0 : availConn["UpdatedEmployeeID"];

                                                        // The source row stays, but it no longer refers to a
                                                        // despatch.
                                                        availConn["DespatchID"] = 0;

                                                        // The import row now refers to the target
                                                        // connection. The target is given ConnectionStatusID
                                                        // 2 and the source 1.
                                                        convWithTariff["ConnectionID"] = nonDespatchedConn["ConnectionID"];
                                                        nonDespatchedConn["ConnectionStatusID"] = 2;
                                                        availConn["ConnectionStatusID"] = 1;

                                                        // Completes the swap by giving the source the
                                                        // target's former values. Example: if the source had
                                                        // phone 111 and DespatchID 5 and the target had
                                                        // phone 222, afterwards the target has 111 and
                                                        // DespatchID 5, and the source has 222 and
                                                        // DespatchID 0.
                                                        availConn["PhoneNumber"] = sPhonenumber;
                                                        availConn["ExistingPhoneNumberForUpgrade"] = sExistingPhoneNumberForUpgrade;
                                                        availConn["ConnectionStatus"] = sConnectionStatus;
                                                        availConn["UserName"] = sUserName;
                                                        availConn["PACNumber"] = sPacNumber;
                                                        availConn["Reference"] = sReference;
                                                        availConn["AlternativeReference"] = sAltReference;
                                                        availConn["UpdatedEmployeeID"] = iUpdatedEmployee;

                                                        // Marking the source as well keeps it out of
                                                        // nonDespatchedConnections, so a later import row
                                                        // with the source's tariff cannot pick it as a
                                                        // target.
                                                        availConn["IsDespatched"] = true;
                                                        bConnectionReplaced = true;
                                                    }
                                                }

                                                if (bConnectionReplaced)
                                                {
                                                    break; // break out of despatch otherwise it will duplicate replacement of data
                                                }
                                            }

                                            // Every source component that still has a
                                            // DespatchDetailID is cleared, since those detail rows
                                            // now belong to the target's components. The query
                                            // runs only here, after the swap, so it reads current
                                            // values.
                                            var despatchedComponents = despatchedConnComponents.Where(c => c.Field<int?>("DespatchDetailID").HasValue);

                                            if (despatchedComponents != null)
                                            {
                                                if (despatchedComponents.ToList().Count > 0)
                                                {
                                                    despatchedComponents.ToList().ForEach(despatchedComponent => despatchedComponent["DespatchDetailID"] = DBNull.Value);
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // No undespatched connection carries the new tariff,
                                            // so the despatched connection cannot change. The flag
                                            // tells the caller that at least one row failed.
                                            bFoundDespathedTariffChanged = true;
                                            convWithTariff["Error"] = mCommon.TranslateText("Despatched composition cannot be changed", "");
                                            failedList.Add(convWithTariff);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            catch(Exception ex)
            {
                // Any exception discards the uncommitted changes on these five tables, then
                // rethrows. dtDespatch and dtImport are left as they are, including the
                // ConnectionID written onto import rows. RejectChanges also undoes any earlier
                // edits that were not yet accepted, not only those made here.
                dtConnection.RejectChanges();
                dtConnectionComponent.RejectChanges();
                dtSaleOrderItem.RejectChanges();
                dtDespatchDetail.RejectChanges();
                dtSaleOrderDetail.RejectChanges();

                throw ex;
            }
        }

        private void SetTitle()
        {
            try
            {
                // Only Product and B2BConnectTree set a title; all other import types keep the
                // view's current title.
                if (importFileView.ImportType == ImportExportTypes.Product)
                {
                    importFileView.Title = mCommon.TranslateText("product file import", string.Empty);
                }
                else if (importFileView.ImportType == ImportExportTypes.B2BConnectTree)
                {
                    importFileView.Title = mCommon.TranslateText("connection file import", string.Empty);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void OnLoad()
        {
            try
            {
                // Loading consists only of setting the title, and any failure is passed on to the
                // caller.
                SetTitle();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void OnFind()
        {
            try
            {
                // Stores the view's file name in the presenter field. It is written back to the
                // view only when non-empty, so an empty name leaves the view unchanged.
                fileName = importFileView.FileName;                

                if (!string.IsNullOrEmpty(fileName)) // Has the reference to the new file
                {
                    importFileView.FileName = fileName;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Save the list for imported data.
        /// </summary>
        public bool OnImport()
        {
            try
            {
                // Product runs ImportProduct and then reaches the final return false, as an
                // unlisted type does. The other branches return their routine's result, and the
                // flag passed to ImportPriceBookProductCommission is true only for the vendor
                // type.
                if (importFileView.ImportType == ImportExportTypes.Product)
                {
                    ImportProduct();
                }
                else if (importFileView.ImportType == ImportExportTypes.PriceBookProductCommission)
                {
                    return ImportPriceBookProductCommission(false);
                }
                else if (importFileView.ImportType == ImportExportTypes.VendorPriceBookProductCommission)
                {
                    return ImportPriceBookProductCommission(true);
                }
                else if (importFileView.ImportType == ImportExportTypes.SellingPriceBookProduct)
                {
                    return ImportSellingPriceBook();
                }
                else if (importFileView.ImportType == ImportExportTypes.B2BConnectTree)
                {
                    return ImportB2BConnectTree();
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
