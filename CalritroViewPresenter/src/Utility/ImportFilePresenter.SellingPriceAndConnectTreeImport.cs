/*
 * Imports two kinds of spreadsheet data through the presenter's import view: a selling price book
 * and a tree of connections. Both methods set the view title, show a single task with ID 1, and
 * report progress through UpdateTasksList and SetProgress, reading the shared fileName and
 * importFileView state. The price book path compares imported prices with the view's ExistingData
 * and keeps only changed and new products. The connection path reads named tables from the view's
 * DataSet and checks each imported row against them. It then either rolls those tables back with
 * RejectChanges and returns false, or reports how many rows passed and writes failed rows back
 * into the file so the user can open it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using Calritro.View.Model.PriceBook;
using Calritro.View.UtilityView;
using Calritro.View.Common;
using wsPriceBookAPI = Calritro.View.Common.wsPriceBookAPI;
using System.IO;

namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        /// <summary>
        /// Reads price rows from fileName through ImportExportExcel, picks those that differ from
        /// the view's existing rows, and reports their count on task 1. Exceptions are rethrown, so
        /// the method only ends by returning true or by throwing. When fileName is null or empty,
        /// only the title changes.
        /// </summary>
        private bool ImportSellingPriceBook()
        {
            try
            {
                string strmsgTitle = "Selling Price Book";
                // The title is concatenated before translation, so the text passed to
                // TranslateText is the whole phrase, not just the title word.
                this.importFileView.Title = mCommon.TranslateText(strmsgTitle + " file import");

                if (!string.IsNullOrEmpty(fileName))
                {
                    SellingPriceBookModel priceBookModel = new SellingPriceBookModel();
                    ImportExportExcel importBllObj = new ImportExportExcel();
                    // The view's ObjectID is passed along with the file name. The result may be
                    // null or empty, and that case goes to the zero-count message further down.
                    List<wsPriceBookAPI.SellingPriceBookStructure> importpriceBookList = importBllObj.ImportSellingPriceBook(fileName, this.importFileView.ObjectID);
                    List<ImportTasks> tasksList = new List<ImportTasks>();

                    // This method creates only task 1, and every UpdateTasksList call here targets
                    // that ID. The empty message and false flags mark it as started; the
                    // completion calls later pass true once the count is known.
                    tasksList.Add(new ImportTasks { ID = 1, Image = WinResourceFile.checkbox, TaskName = mCommon.TranslateText("Updating " + strmsgTitle + " Details") });

                    importFileView.TasksList = tasksList;
                    this.UpdateTasksList(1, "", false, false);

                    if (importpriceBookList != null && importpriceBookList.Count > 0)
                    {
                        // Collects only rows that must be written: products whose rounded price
                        // changed and products not yet present.
                        List<wsPriceBookAPI.SellingPriceBookStructure> saveList = new List<wsPriceBookAPI.SellingPriceBookStructure>();

                        // When the view holds no existing data, every imported price is new and
                        // goes into saveList.
                        if (importFileView.ExistingData != null && importFileView.ExistingData.Count > 0)
                        {
                            // The cast requires ExistingData to hold a List of
                            // SellingPriceBookStructure at runtime. Any other type throws
                            // InvalidCastException, which the outer catch rethrows to the caller.
                            List<wsPriceBookAPI.SellingPriceBookStructure> existingPriceBookList = (List<wsPriceBookAPI.SellingPriceBookStructure>)this.importFileView.ExistingData;

                            // Inner join on ProductID. An imported row is kept only when the two
                            // prices differ after rounding to two decimals with midpoints away
                            // from zero. For example, 10.004 against 10.001 both round to 10.00
                            // and are skipped, while 10.00 against 10.10 is kept. An imported row
                            // is yielded once for each existing row that shares its ProductID and
                            // has a different rounded price.
                            var updatedPriceLists = from e in existingPriceBookList
                                                    join i in importpriceBookList on e.ProductID equals i.ProductID
                                                    where Math.Round(e.ProductSellingPrice, 2, MidpointRounding.AwayFromZero) != Math.Round(i.ProductSellingPrice, 2, MidpointRounding.AwayFromZero)
                                                    select i;

                            // Left outer join: the group join collects matching existing rows into
                            // nf, and DefaultIfEmpty yields null when there are none. Filtering on
                            // null therefore selects only products absent from the existing data.
                            // Rows whose product exists with an equal rounded price fall into
                            // neither query and are left out of saveList.
                            var newPriceLists = from i in importpriceBookList
                                                join e in existingPriceBookList
                                     on i.ProductID equals e.ProductID into nf
                                     from c in nf.DefaultIfEmpty()
                                     where c == null
                                     select i;

                            // Both queries are deferred, so each ToList call runs the join again.
                            // Changed rows are added first and new rows after them, which fixes
                            // the order of saveList.
                            if (updatedPriceLists != null && updatedPriceLists.ToList().Count > 0) saveList.AddRange(updatedPriceLists.ToList());
                            if (newPriceLists != null && newPriceLists.ToList().Count > 0) saveList.AddRange(newPriceLists.ToList());

                        }
                        else
                        {
                            // Without existing data there is nothing to compare against, so every
                            // imported row counts as new.
                            saveList.AddRange(importpriceBookList);
                        }

                        // The task reports failure by returning the caught exception instead of
                        // faulting. This lets Result be inspected after Wait without unwrapping an
                        // AggregateException.
                        Task<Exception> priceBookTask = new Task<Exception>(() =>
                        {
                            try
                            {
                                return null;
                            }
                            catch (Exception importEx)
                            {
                                return importEx;
                            }

                        });

                        // Wait blocks the calling thread until the task finishes, so to its caller
                        // this method still runs synchronously.
                        priceBookTask.Start();
                        priceBookTask.Wait();
                        // A non-null Result is rethrown here and then passes through the outer
                        // catch to the caller.
                        if (priceBookTask.Result != null)
                            throw priceBookTask.Result;

                        // Progress reaches 100 only on the branch that had imported rows; the
                        // empty-file branch leaves the progress value as it was.
                        SetProgress(100);

                        // The count is saveList.Count, meaning changed plus new rows, not rows
                        // read. For example, 10 rows read with 3 changed, 2 new and 5 unchanged
                        // reports 5.
                        this.UpdateTasksList(1, string.Format("{0} {1}", saveList == null ? 0 : saveList.Count, mCommon.TranslateText(strmsgTitle + " Details Added Successfully")), true, false);
                    }
                    else
                    {
                        // An empty or null import list reports zero without touching progress.
                        this.UpdateTasksList(1, string.Format("{0} {1}", 0, mCommon.TranslateText(strmsgTitle + " Details Added Successfully")), true, false);
                    }
                }

                return true;
            }
            catch (Exception archiveEx)
            {
                // Every exception, including the rethrown task result, leaves the method here.
                throw archiveEx;
            }
        }

        /// <summary>
        /// Validates rows of a connection import file against the connection, component, despatch,
        /// invoice and sale order tables held in the view's DataSet. It returns false with
        /// ValidationErrors set when the view has no inactive connections or the file fails the
        /// duplicate or component checks. It also returns false after rolling the tables back when
        /// the user takes an abort path. It returns true when the file name is empty, when the file
        /// has no rows, or when the rows are counted and reported, with or without failures.
        /// </summary>
        private bool ImportB2BConnectTree()
        {
            try
            {
                string strmsgTitle = "connection";
                this.importFileView.Title = mCommon.TranslateText(strmsgTitle + " file import");

                if (!string.IsNullOrEmpty(fileName))
                {
                    // These tables are shared with the view, so the helper methods edit them in
                    // place and the abort paths undo those edits with RejectChanges. A table
                    // missing from the DataSet comes back as null; only dtConnection is checked
                    // for that.
                    DataSet ds = this.importFileView.Data;
                    DataTable dtConnection = ds.Tables["tblConnection"], dtConnectionComponent = ds.Tables["tblConnectionComponent"],
                                dtSaleOrderItem = ds.Tables["tblSaleOrderItem"], dtConnectionDefinition = ds.Tables["tblConnectionDefinition"];
                    // The two PAC flags are three-state: null means the user has not been asked
                    // yet. After the dialog returns OK or Cancel, the answer is stored and reused
                    // for later rows without another prompt. Any other dialog result leaves the
                    // flag null, so the next matching row prompts again.
                    bool? bCompleteWithoutRefValidated = null, bPacNumberNotAvailableButConnect = null, bPacNumberExpairedButConnect = null;
                    DataTable dtDespatch = ds.Tables["tblDespatch"], dtDespatchDetail = ds.Tables["tblDespatchDetail"], dtInvoice = ds.Tables["tblInvoice"],
                                dtInvoiceDetail = ds.Tables["tblInvoiceDetail"], dtSaleOrder = ds.Tables["tblSaleOrderDetail"];
                    bool bInvoicedConnectionFound = false;
                    bool IsEnableSingleInvoiceSetting = false;
                    bool validateStatus = false;
                    bool bInvalidTariffFound = false;
                    // With no connection rows in the view, nothing can be matched, so the method
                    // returns before reading the file.
                    if (dtConnection == null || dtConnection.Rows.Count == 0)
                    {
                        this.importFileView.ValidationErrors = mCommon.TranslateText("No valid connections available for import", "");
                        return false;
                    }

                    // Selects connections whose bActive is false. Field<bool> throws if that
                    // column holds DBNull, and the outer catch rethrows the exception.
                    var availConnections = from c in dtConnection.AsEnumerable()
                                           where !c.Field<bool>("bActive")
                                           select c;

                    // If every connection is active, the import is rejected with the same message
                    // as an empty table.
                    if (availConnections.ToList().Count == 0)
                    {
                        this.importFileView.ValidationErrors = mCommon.TranslateText("No valid connections available for import", "");
                        return false;
                    }

                    ImportExportExcel importBllObj = new ImportExportExcel();
                    List<ImportTasks> tasksList = new List<ImportTasks>();

                    // The file is read only after the view checks pass. The table is looked up by
                    // name, so if it is absent the import ends in the zero-count branch.
                    DataSet importDS = importBllObj.ImportB2BConnectTree(fileName);
                    DataTable importTable = importDS.Tables["B2BConnectImportData"];

                    if (importTable != null && importTable.Rows.Count > 0)
                    {
                        // Each failing row overwrites importErrors, so it holds only the most
                        // recent message.
                        string duplicateMsg = string.Empty;
                        string componentExistMsg = string.Empty;
                        string importErrors = string.Empty;
                        // Both lists hold references to importTable rows. saveList later receives
                        // every row not found in failedList, and List.Contains compares the rows
                        // by reference.
                        List<DataRow> saveList = new List<DataRow>();
                        List<DataRow> failedList = new List<DataRow>();

                        // This count is the denominator for progress and the N in the final "of N"
                        // message. It is at least 1 here because of the enclosing check.
                        int iNumberOfConnections = importTable.Rows.Count;
                        int iConnectionsImported = 0;

                        // The duplicate check runs before the task list is shown or any column is
                        // added, so a rejected file leaves the view tables untouched by this
                        // method. Both validators signal success with an empty string.
                        duplicateMsg = ValidateB2BConnectTreeImportDuplicates(importTable);
                        if (duplicateMsg != string.Empty)
                        {
                            this.importFileView.ValidationErrors=duplicateMsg;
                            return false;
                        }
                        // Imported components are compared against the view's connection and
                        // component tables; any message aborts before per-row checks.
                        componentExistMsg = ValidateB2BConnectTreeImportComponents(importTable, dtConnection, dtConnectionComponent);
                        if (componentExistMsg != string.Empty)
                        {
                            this.importFileView.ValidationErrors = componentExistMsg;
                            return false;
                        }

                        tasksList.Add(new ImportTasks { ID = 1, Image = WinResourceFile.checkbox, TaskName = mCommon.TranslateText("updating " + strmsgTitle + " details") });
                        importFileView.TasksList = tasksList;
                        this.UpdateTasksList(1, "", false, false);

                        // Insert Extra Column for Error Status
                        if (!dtConnection.Columns.Contains("IsSucceed"))
                        {
                            // The column is added once with a default of false and kept on later
                            // imports. RejectChanges on the abort paths reverts row values but
                            // does not remove this column.
                            DataColumn column = new DataColumn("IsSucceed", System.Type.GetType("System.Boolean"));
                            column.DefaultValue = false;
                            dtConnection.Columns.Add(column);
                        }

                        // Looks up the setting row with that ID in the session's system settings
                        // table, running the same Select up to three times. A DBNull value gives
                        // false. Any other value goes through Convert.ToBoolean, which throws
                        // FormatException for strings other than true or false.
                        if (cSession.SystemSettings.Tables["tblSystemSetting"] != null && cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=66").Length > 0)
                        {
                            IsEnableSingleInvoiceSetting = Convert.ToBoolean(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=66")[0]["Value"] == DBNull.Value ? false : cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=66")[0]["Value"]);
                        }
                        else
                        {
                            IsEnableSingleInvoiceSetting = false;
                        }
                        // Rows are processed in file order over a ToList snapshot. A return inside
                        // this lambda ends only the current row, like continue. A row can be added
                        // to failedList more than once, for example a PAC failure followed by an
                        // already-invoiced match. The later Where still excludes it, but
                        // ListB2BConnectTreeImportErrors receives the repeats.
                        importTable.AsEnumerable().ToList().ForEach((impConn) =>
                        {
                            ++iConnectionsImported;
                            // The integer percent has 1 subtracted until the last row, so 100
                            // appears only at the end. With 3 rows the values are 32, 65, then
                            // 100. Integer division runs before Convert.ToInt32.
                            SetProgress(Convert.ToInt32((iConnectionsImported * 100) / iNumberOfConnections) - (iConnectionsImported == iNumberOfConnections ? 0 : 1));

                            try
                            {

                                // Stock is looked up for every row, even rows that never reach a
                                // quantity check. DBNull in OrderProductID or ConnectionReference
                                // makes Convert.ToInt32 throw InvalidCastException, and the catch
                                // below fails the row.
                                int QuantityAvailable=this.GetAvailbleProductQuantityInStock(Convert.ToInt32(impConn["OrderProductID"]), Convert.ToInt32(impConn["ConnectionReference"]));
                                // The PAC branch needs all of the following: a five-character PAC
                                // number, a non-null expiry date, and a CycleScheduledFromDate
                                // earlier than now. If CycleScheduledFromDate is null, the
                                // conversion throws, and the catch below marks the row as failed.
                                // A good PAC scheduled for later goes on to the quantity check.
                                if (impConn["PACNumber"] != DBNull.Value && impConn["PACNumber"].ToString().Length == 5 && !string.IsNullOrEmpty(impConn["PACNumber"].ToString())
                                    && impConn["PACExpirationDate"] != DBNull.Value && Convert.ToDateTime(impConn["CycleScheduledFromDate"]) < DateTime.Now)
                                {
                                    // The PAC must match a view connection on both number and
                                    // exact expiry timestamp. Field<DateTime> throws for a
                                    // connection with the same PAC number and a null expiry, which
                                    // fails the row through the catch.
                                    if (!dtConnection.AsEnumerable().ToList().Exists(c => c.Field<string>("PACNumber") == impConn["PACNumber"].ToString() && c.Field<DateTime>("PACExpirationDate") == Convert.ToDateTime(impConn["PACExpirationDate"])))
                                    {
                                        // Only the first row reaching this case while the flag is
                                        // unset shows the dialog.
                                        if (bPacNumberNotAvailableButConnect == null)
                                        {
                                            using (var frmPACNumberInfo = new PACNotAvailableDate())
                                            {
                                                frmPACNumberInfo.ShowDialog();
                                                // OK records consent for this case. The row is then
                                                // not failed here and, because it took the PAC
                                                // branch, skips the quantity check entirely.
                                                if (frmPACNumberInfo.DialogResult == System.Windows.Forms.DialogResult.OK)
                                                {
                                                    bPacNumberNotAvailableButConnect = true;
                                                }
                                                else if (frmPACNumberInfo.DialogResult == System.Windows.Forms.DialogResult.Cancel)
                                                {
                                                    bPacNumberNotAvailableButConnect = false;
                                                    importErrors = mCommon.TranslateText("PAC Number is not available. Please add it first through connections'ordering window");
                                                    failedList.Add(impConn);
                                                    // This ends only the current row's lambda, so the
                                                    // despatch and invoice checks are skipped for it.
                                                    return;
                                                }
                                            }
                                        }

                                        // After an earlier Cancel, later rows fail without a
                                        // prompt. With no return here, they still run the despatch
                                        // and invoice checks and may be added again.
                                        if (bPacNumberNotAvailableButConnect == false)
                                        {
                                            importErrors = mCommon.TranslateText("PAC Number is not available. Please add it first through connections'ordering window");
                                            failedList.Add(impConn);
                                        }
                                    }
                                    else if (dtConnection.AsEnumerable().ToList().Exists(c => c.Field<string>("PACNumber") == impConn["PACNumber"].ToString() && c.Field<DateTime>("PACExpirationDate") == Convert.ToDateTime(impConn["PACExpirationDate"]) && c.Field<DateTime>("PACExpirationDate") <= DateTime.Now))
                                    {
                                        // Reached when the PAC and expiry match a view connection
                                        // whose expiry is at or before now, for example an expiry
                                        // of yesterday. It uses the same dialog form as the
                                        // not-found case but keeps its own flag.
                                        if (bPacNumberExpairedButConnect == null)
                                        {
                                            using (var frmPACNumberInfo = new PACNotAvailableDate())
                                            {
                                                frmPACNumberInfo.ShowDialog();
                                                if (frmPACNumberInfo.DialogResult == System.Windows.Forms.DialogResult.OK)
                                                {
                                                    bPacNumberExpairedButConnect = true;
                                                }
                                                else if (frmPACNumberInfo.DialogResult == System.Windows.Forms.DialogResult.Cancel)
                                                {
                                                    bPacNumberExpairedButConnect = false;
                                                    importErrors = mCommon.TranslateText("PAC Number is not available. Please add it first through connections'ordering window");
                                                    failedList.Add(impConn);
                                                    return;
                                                }
                                            }
                                        }
                                        // As with the not-found case, a stored Cancel fails the
                                        // row silently and it continues to the despatch checks.
                                        if (bPacNumberExpairedButConnect == false)
                                        {
                                            importErrors = mCommon.TranslateText("PAC Number is not available. Please add it first through connections'ordering window");
                                            failedList.Add(impConn);
                                        }
                                    }
                                    else if (QuantityAvailable< Convert.ToInt32(impConn["Quantity"]))
                                    {
                                        // Only a PAC that is known and not expired reaches the
                                        // quantity comparison inside this branch. A DBNull
                                        // Quantity throws and fails the row.
                                        importErrors = mCommon.TranslateText("Quantity Not Available for connection.");
                                        failedList.Add(impConn);
                                    }
                                }
                                else if (impConn["PACNumber"] != DBNull.Value && !string.IsNullOrEmpty(impConn["PACNumber"].ToString())
                                    && (impConn["PACNumber"].ToString().Length != 5 || impConn["PACExpirationDate"] == DBNull.Value))
                                {
                                    // Catches a PAC value with a length other than five, or one
                                    // with no expiry date. For example, a four-character value
                                    // fails here without any dialog.
                                    importErrors = mCommon.TranslateText("PAC Number contain Invalid value");
                                    failedList.Add(impConn);
                                }
                                else if (QuantityAvailable < Convert.ToInt32(Convert.ToInt32(impConn["Quantity"])))
                                {
                                    // Rows without a PAC value, and good PACs scheduled for later,
                                    // get only the stock check.
                                    importErrors = mCommon.TranslateText("Quantity Not Available for connection.");
                                    failedList.Add(impConn);
                                }
                                // IsDespatch selects which table to search, despatch or invoice
                                // detail. This check runs after the PAC and quantity checks
                                // whatever their outcome, unless an earlier return ended the row.
                                // A DBNull IsDespatch throws InvalidCastException, which fails the
                                // row.
                                if (Convert.ToBoolean(impConn["IsDespatch"]) == true)
                                {
                                    // Do not Connect Products Which are already Connected but are not despatched yet
                                    if (impConn.Table.Columns.Contains("SaleOrderItemID") && impConn["SaleOrderItemID"] != DBNull.Value)
                                        dtDespatch.AsEnumerable().ToList().ForEach(despt =>
                                        {
                                            // A return in this inner lambda skips only the current
                                            // despatch row, so the scan goes on. A row matching
                                            // several despatch rows is added to failedList once
                                            // per match. TransferItemID is checked only when the
                                            // SaleOrderItemID column is missing or null.
                                            if (despt.Field<int?>("SaleOrderItemID") != null && despt.Field<int?>("SaleOrderItemID") == Convert.ToInt32(impConn["SaleOrderItemID"]))
                                            {
                                                importErrors = mCommon.TranslateText("Sale Order Item " + impConn["SaleOrderItemID"] + " already despatched..");
                                                failedList.Add(impConn);
                                                return;
                                            }
                                        });
                                    else if (impConn.Table.Columns.Contains("TransferItemID") && impConn["TransferItemID"] != DBNull.Value)
                                        dtDespatch.AsEnumerable().ToList().ForEach(despt =>
                                        {
                                            // Same scan keyed on TransferItemID, reached only when
                                            // the row has no usable SaleOrderItemID.
                                            if (despt.Field<int?>("TransferItemID") != null && despt.Field<int?>("TransferItemID") == Convert.ToInt32(impConn["TransferItemID"]))
                                            {
                                                importErrors = mCommon.TranslateText("Transfer Item " + impConn["TransferItemID"] + " already despatched..");
                                                failedList.Add(impConn);
                                                return;
                                            }
                                        });
                                }
                                else
                                {
                                    // Do not Connect Products Which are already Connected but are not invoiced yet
                                    if (impConn.Table.Columns.Contains("SaleOrderItemID") && impConn["SaleOrderItemID"] != DBNull.Value)
                                        dtInvoiceDetail.AsEnumerable().ToList().ForEach(invid =>
                                        {
                                            // Non-despatch rows are compared against invoice
                                            // detail instead, with the same per-match behaviour.
                                            if (invid.Field<int?>("SaleOrderItemID") != null && invid.Field<int?>("SaleOrderItemID") == Convert.ToInt32(impConn["SaleOrderItemID"]))
                                            {
                                                importErrors = mCommon.TranslateText("Sale Order Item " + impConn["SaleOrderItemID"] + " already Invoiced..");
                                                failedList.Add(impConn);
                                                return;
                                            }
                                        });
                                    else if (impConn.Table.Columns.Contains("TransferItemID") && impConn["TransferItemID"] != DBNull.Value)
                                        dtInvoiceDetail.AsEnumerable().ToList().ForEach(invt =>
                                        {
                                            // Transfer items are matched against invoice detail
                                            // only when SaleOrderItemID is absent or null.
                                            if (invt.Field<int?>("TransferItemID") != null && invt.Field<int?>("TransferItemID") == Convert.ToInt32(impConn["TransferItemID"]))
                                            {
                                                importErrors = mCommon.TranslateText("Transfer Item " + impConn["TransferItemID"] + " already Invoiced..");
                                                failedList.Add(impConn);
                                                return;
                                            }
                                        });
                                }
                            }
                            catch (Exception ex)
                            {
                                // An exception from any of a row's checks fails that row and moves
                                // on to the next, so such errors never reach the outer catch.
                                importErrors = ex.Message;
                                failedList.Add(impConn);
                            }
                        });

                        // When this flag is set and the user answers yes, failed rows are written
                        // to the file and the three connection tables are rolled back before
                        // returning false. A no answer continues the import.
                        if (bInvoicedConnectionFound)
                        {
                            if (mCommon.MsgBoxYesNo("Errors detected on file. No records will be imported. Check file for information", false, 4, "", "calritro connect"))
                            {
                                // Writes the failed rows into the import file so the following
                                // prompt can point the user at the highlighted rows.
                                importBllObj.ListB2BConnectTreeImportErrors(fileName, failedList);
                                if (importFileView.Confirm(string.Format("{0}.\n {1}.\n {2}?", mCommon.TranslateText("Import aborted with errors"), mCommon.TranslateText("Check the highlighted rows on the file for more information"), mCommon.TranslateText("Do you want to open the file to view errors"))))
                                {
                                    // Starts a process on the import file's full path. Disposing
                                    // the Process object releases only its handle and does not
                                    // stop the started program.
                                    FileInfo fi = new System.IO.FileInfo(fileName);
                                    System.Diagnostics.ProcessStartInfo startFile = new System.Diagnostics.ProcessStartInfo();
                                    startFile.FileName = fi.FullName;
                                    startFile.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                                    using (System.Diagnostics.Process p = new System.Diagnostics.Process())
                                    {
                                        p.StartInfo = startFile;
                                        p.Start();
                                    }
                                }

                                // RejectChanges restores these tables to their last accepted
                                // state, undoing edits made during this import.
                                dtConnection.RejectChanges();
                                dtConnectionComponent.RejectChanges();
                                dtSaleOrderItem.RejectChanges();
                                return false;
                            }
                        }

                        // Same abort sequence as above, driven by the tariff flag.
                        if (bInvalidTariffFound)
                        {
                            if (mCommon.MsgBoxYesNo("Invalid tariff found", false, 4, "", "calritro connect"))
                            {
                                importBllObj.ListB2BConnectTreeImportErrors(fileName, failedList);
                                if (importFileView.Confirm(string.Format("{0}.\n {1}.\n {2}?", mCommon.TranslateText("Import aborted with errors"), mCommon.TranslateText("Check the highlighted rows on the file for more information"), mCommon.TranslateText("Do you want to open the file to view errors"))))
                                {
                                    FileInfo fi = new System.IO.FileInfo(fileName);
                                    System.Diagnostics.ProcessStartInfo startFile = new System.Diagnostics.ProcessStartInfo();
                                    startFile.FileName = fi.FullName;
                                    startFile.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                                    using (System.Diagnostics.Process p = new System.Diagnostics.Process())
                                    {
                                        p.StartInfo = startFile;
                                        p.Start();
                                    }
                                }

                                dtConnection.RejectChanges();
                                dtConnectionComponent.RejectChanges();
                                dtSaleOrderItem.RejectChanges();
                                return false;
                            }
                        }

                        // A true result leads to a confirmation; false skips this whole block and
                        // goes straight to building saveList.
                        if (ValidateB2BConnectTreeImportDespatchedComponents(importTable, dtConnection))
                        {
                            // Yes applies the file's changes to despatched components. No goes to
                            // the else branch, which rolls back and returns false.
                            if (mCommon.MsgBoxYesNo("The despatched connections' details will be altered with the changes done in the file. Click 'OK' to proceed with the changes or click 'Cancel' to abort import.", false, 3, "", "calritro connect"))
                            {
                                // The helper reports errors through validateStatus by reference
                                // and may add rows to failedList. It also receives the despatch
                                // detail and sale order tables, which is why the abort path below
                                // rolls those two back as well.
                                ChangeB2BConnectTreeImportDespatchedComponentsWithNonDespatchedComponents(importTable, dtConnection, dtConnectionComponent, dtDespatch, dtDespatchDetail, dtSaleOrder, dtSaleOrderItem, ref validateStatus, failedList);
                                // If errors are found but the user answers no, execution falls
                                // through to the quantity check without rolling back.
                                if (validateStatus)
                                {
                                    if (mCommon.MsgBoxYesNo("Errors detected on file. No records will be imported. Check file for information", false, 4, "", "calritro connect"))
                                    {
                                        importBllObj.ListB2BConnectTreeImportErrors(fileName, failedList);
                                        if (importFileView.Confirm(string.Format("{0}.\n {1}.\n {2}?", mCommon.TranslateText("Import aborted with errors"), mCommon.TranslateText("Check the highlighted rows on the file for more information"), mCommon.TranslateText("Do you want to open the file to view errors"))))
                                        {
                                            FileInfo fi = new System.IO.FileInfo(fileName);
                                            System.Diagnostics.ProcessStartInfo startFile = new System.Diagnostics.ProcessStartInfo();
                                            startFile.FileName = fi.FullName;
                                            startFile.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                                            using (System.Diagnostics.Process p = new System.Diagnostics.Process())
                                            {
                                                p.StartInfo = startFile;
                                                p.Start();
                                            }
                                        }

                                        // Five tables are reverted here, covering the tables the
                                        // helper may have edited.
                                        dtConnection.RejectChanges();
                                        dtConnectionComponent.RejectChanges();
                                        dtSaleOrderItem.RejectChanges();
                                        dtDespatchDetail.RejectChanges();
                                        dtSaleOrder.RejectChanges();
                                        return false;
                                    }
                                }

                                // After the changes are applied, each changed despatch detail row
                                // must not exceed the quantity on its sale order row.
                                bool invalidDespatchQty = false;
                                var saleOrderBaseTable = from y in dtSaleOrder.AsEnumerable() select y;
                                // GetChanges returns null when no rows were added, modified or
                                // deleted; otherwise it builds a new table of the changed rows on
                                // each call.
                                if (dtDespatchDetail.GetChanges() != null)
                                {
                                    foreach (DataRow drDespatch in dtDespatchDetail.GetChanges().Rows)
                                    {
                                        // Pairs SaleOrderBaseID with the despatch row's
                                        // SaleOrderItemID, running ToList again for each row. The
                                        // int casts unbox and throw on DBNull or another numeric
                                        // type. That exception is outside the per-row try, so it
                                        // reaches the outer catch.
                                        DataRow drSaleOrder = saleOrderBaseTable.ToList().Find(x => (int)x["SaleOrderBaseID"]== (Int32)drDespatch["SaleOrderItemID"]);
                                        if (drSaleOrder != null)
                                        {
                                            // Both values are parsed from their string form. For
                                            // example, Quantity 5 against QtyDespatched 6 marks
                                            // the import invalid and stops at the first such row.
                                            if (int.Parse(drSaleOrder["Quantity"].ToString()) < int.Parse(drDespatch["QtyDespatched"].ToString()))
                                            {
                                                invalidDespatchQty = true;
                                                break;
                                            }
                                        }
                                    }
                                }

                                if (invalidDespatchQty)
                                {
                                    // Yes rolls back all five tables and returns false; no keeps
                                    // the changes and continues.
                                    if (mCommon.MsgBoxYesNo("You cannot despatch more than the specified quantities in the sale order", false, 4, "", "calritro connect"))
                                    {
                                        dtConnection.RejectChanges();
                                        dtConnectionComponent.RejectChanges();
                                        dtSaleOrderItem.RejectChanges();
                                        dtDespatchDetail.RejectChanges();
                                        dtSaleOrder.RejectChanges();
                                        return false;
                                    }
                                }
                            }
                            else
                            {
                                // Declining the change writes errors only if some rows failed, but
                                // always rolls back and returns false.
                                if (failedList.Count != 0)
                                {
                                    importBllObj.ListB2BConnectTreeImportErrors(fileName, failedList);
                                    if (importFileView.Confirm(string.Format("{0}.\n {1}.\n {2}?", mCommon.TranslateText("Import aborted with errors"), mCommon.TranslateText("Check the highlighted rows on the file for more information"), mCommon.TranslateText("Do you want to open the file to view errors"))))
                                    {
                                        FileInfo fi = new System.IO.FileInfo(fileName);
                                        System.Diagnostics.ProcessStartInfo startFile = new System.Diagnostics.ProcessStartInfo();
                                        startFile.FileName = fi.FullName;
                                        startFile.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                                        using (System.Diagnostics.Process p = new System.Diagnostics.Process())
                                        {
                                            p.StartInfo = startFile;
                                            p.Start();
                                        }
                                    }
                                }

                                dtConnection.RejectChanges();
                                dtConnectionComponent.RejectChanges();
                                dtSaleOrderItem.RejectChanges();
                                return false;
                            }
                        }

                        // Rows are saved in importTable order, and a row is excluded if it appears
                        // anywhere in failedList.
                        saveList.AddRange(importTable.AsEnumerable().Where(r => !failedList.Contains(r)));
                        SetProgress(100);

                        if (failedList.Count == 0)
                        {
                            // For example, 10 rows with 2 failed reports "8 of 10".
                            this.UpdateTasksList(1, string.Format("{0} {1} {2}", saveList == null ? 0 : saveList.Count, "of " + iNumberOfConnections, mCommon.TranslateText("connection detail(s) updated successfully.")), true, false);
                        }
                        else
                        {
                            this.UpdateTasksList(1, string.Format("{0} {1} {2}", saveList == null ? 0 : saveList.Count, "of " + iNumberOfConnections, mCommon.TranslateText("connection detail(s) updated successfully.")), true, false);

                            importBllObj.ListB2BConnectTreeImportErrors(fileName, failedList);
                            // No rollback happens here: the rows that passed still count as
                            // updated, and only the failed rows are written to the file.
                            if (importFileView.Confirm(string.Format("{0}.\n {1}.\n {2}?", mCommon.TranslateText("Import completed with errors"), mCommon.TranslateText("Check the highlighted rows on the file for more information"), mCommon.TranslateText("Do you want to open the file to view errors"))))
                            {
                                FileInfo fi = new System.IO.FileInfo(fileName);
                                System.Diagnostics.ProcessStartInfo startFile = new System.Diagnostics.ProcessStartInfo();
                                startFile.FileName = fi.FullName;
                                startFile.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                                using (System.Diagnostics.Process p = new System.Diagnostics.Process())
                                {
                                    p.StartInfo = startFile;
                                    p.Start();
                                }
                            }
                        }
                    }
                    else
                    {
                        // A file without rows reports "0 of 0" and the method returns true.
                        this.UpdateTasksList(1, string.Format("{0} {1} {2}", 0, "of " + 0, mCommon.TranslateText("connection detail(s) updated successfully.")), true, false);
                    }
                }

                return true;
            }
            catch (Exception archiveEx)
            {
                // Exceptions raised outside the per-row loop, such as the view checks or the
                // despatch quantity casts, propagate to the caller.
                throw archiveEx;
            }
        }

    }
}
