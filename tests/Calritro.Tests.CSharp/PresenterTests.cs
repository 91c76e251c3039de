/*
 * Unit tests of the sale, stock, utility, price book and repair presenters. Each presenter runs
 * against a hand-written class implementing its view interface, mostly plain stored properties. A
 * test sets view properties, calls one presenter method such as OnSearch, OnSave or OnAdjustQty,
 * and asserts the values, messages or DataTable contents left on the view. Each test class's
 * constructor sets the static session through SessionCollection.SignedIn. Tests that need the
 * server wrap their work in StandInServer, which points cSession and the shared service client at
 * a local server for the test's lifetime. All test classes here join the Session collection, so
 * xUnit never runs them in parallel with each other.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Presenter.Sale;
using Calritro.View.SaleView;
using Xunit;

namespace Calritro.Tests
{
    /// <summary>
    /// The signed-in session the presenters read (cSession); the tests that share it run one
    /// after another.
    /// </summary>
    [CollectionDefinition("Session")]
    public class SessionCollection
    {
        /// <summary>
        /// Sets the two session values the presenters read for the server address and the dealer.
        /// The address carries no port; tests that need answers replace it through StandInServer,
        /// which sets a local port.
        /// </summary>
        public static void SignedIn()
        {
            cSession.ServerPath = "http://127.0.0.1/calritroservices/wsMain.asmx";
            cSession.DealerCode = "TEST";
        }
    }

    /// <summary>
    /// The rules the sale presenters work out on their screens, run through each presenter with a
    /// test double of its view.
    /// </summary>
    [Collection("Session")]
    public class SalePresenterTests
    {
        /// <summary>
        /// xUnit makes a new instance per test, so this runs before each test and resets the
        /// address that an earlier StandInServer left pointing at a stopped server.
        /// </summary>
        public SalePresenterTests()
        {
            SessionCollection.SignedIn();
        }

        /// <summary>
        /// Stub view for the cash back breakdown. The presenter reads its inputs from these plain
        /// properties and writes its results back to them; LoadForm shows nothing.
        /// </summary>
        private class CashBackKitFundBreakDownView : ICashBackKitFundBreakDownView
        {
            public string CustomerName { get; set; }
            public decimal SaleCashBack { get; set; }
            public decimal SaleKitFundBalance { get; set; }
            public decimal CustomerPreviousAccountBalance { get; set; }
            public decimal UtilizedAmountFromPreviousAccountBalance { get; set; }
            public decimal BalanceAfterUtilizedFromPreviousAccountBalance { get; set; }
            public decimal CurrentSaleKitFund { get; set; }
            public decimal UtilizedAmountFromCurrentSaleKitFund { get; set; }
            public decimal BalanceAfterUtilizedAmountFromCurrentSaleKitFund { get; set; }
            public decimal TotalCashBackKitFundBalance { get; set; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void CashBackBreakDownTakesTheUsedAmountsOffEachSourceAndAddsTheCashBack()
        {
            // Only the inputs are set; the presenter fills in the balances and the total.
            CashBackKitFundBreakDownView view = new CashBackKitFundBreakDownView
            {
                CustomerPreviousAccountBalance = 80m,
                UtilizedAmountFromPreviousAccountBalance = 30m,
                CurrentSaleKitFund = 100m,
                UtilizedAmountFromCurrentSaleKitFund = 40m,
                SaleCashBack = 25m
            };

            // OnFormLoad works the balances out. 80 - 30 leaves 50 of the previous balance and 100
            // - 40 leaves 60 of the current kit fund. The expected total of 85 equals those 60
            // plus the 25 cash back.
            new CashBackKitFundBreakDownPresenter(view).OnFormLoad();

            Assert.Equal(50m, view.BalanceAfterUtilizedFromPreviousAccountBalance);
            Assert.Equal(60m, view.BalanceAfterUtilizedAmountFromCurrentSaleKitFund);
            Assert.Equal(60m, view.SaleKitFundBalance);
            Assert.Equal(85m, view.TotalCashBackKitFundBalance);
        }

        /// <summary>
        /// Stub view for the kit fund adjustment. Its indexer's getter returns null and its setter
        /// ignores the value.
        /// </summary>
        private class KitFundAdjustmentView : IKitFundAdjustmentView
        {
            public string CreditNoteReference { get; set; }
            public int CustomerID { get; set; }
            public DateTime AdjustmentDate { get; set; }
            public decimal CurrentKitFund { get; set; }
            public decimal CurrentKitFundwithVat { get; set; }
            public decimal KitFundAdjustment { get; set; }
            public decimal KitFundAfterAdjustment { get; set; }
            public decimal KitFundAfterAdjustmentwithVat { get; set; }
            public decimal KitFundVatRate { get; set; }
            public int ChannelID { get; set; }
            public DataRow this[bool SetCv2Avs = true, bool bDisplayDefaultDeliveryAddress = true, bool bDisplayDefaultInvoiceAddress = true] { get { return null; } set { } }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void KitFundAdjustmentAddsTheAdjustmentToTheFundAndItsGrossWithVat()
        {
            // A fund of 100 net, or 120 gross at the 20% rate, with an adjustment of -50.
            KitFundAdjustmentView view = new KitFundAdjustmentView
            {
                CurrentKitFund = 100m,
                CurrentKitFundwithVat = 120m,
                KitFundAdjustment = -50m,
                KitFundVatRate = 20m
            };

            // Runs the step the screen takes when the adjustment field is left: 100 + (-50) = 50
            // net, and 120 + (-60) = 60 gross.
            new KitFundAdjustmentPresenter(view).OnLeaveKitFundAdjustment();

            Assert.Equal(50m, view.KitFundAfterAdjustment);
            // -50 gross of 20% VAT is -60.
            Assert.Equal(60m, view.KitFundAfterAdjustmentwithVat);
        }

        [Fact]
        public void KitFundAdjustmentSavesNothingBeforeACustomerIsLoaded()
        {
            // CustomerID stays at its default 0, so no customer is loaded.
            KitFundAdjustmentView view = new KitFundAdjustmentView { KitFundAdjustment = 25m, CreditNoteReference = "" };

            // OnSave still returns true, but the credit note reference and the adjustment come
            // back unchanged.
            Assert.True(new KitFundAdjustmentPresenter(view).OnSave());
            Assert.Equal("", view.CreditNoteReference);
            Assert.Equal(25m, view.KitFundAdjustment);
        }

        /// <summary>
        /// Stub view for the quantity adjustment. AdjustQtyAndApply and the EffectiveDate indexer
        /// do nothing, so the presenter's state lives only in the properties and the tables they
        /// hold.
        /// </summary>
        private class SaleQtyAdjustmentView : ISaleQtyAdjustmentView
        {
            public decimal AvailableToSpend { get; set; }
            public decimal DeliveryCharge { get; set; }
            public decimal DeliveryTax { get; set; }
            public decimal SubTotal { get; set; }
            public decimal Discount { get; set; }
            public decimal Tax { get; set; }
            public decimal Total { get; set; }
            public DataSet SaleData { get; set; }
            public DataTable SaleOrderDetailCopy { get; set; }
            public DataTable DTProduct { get; set; }
            public int ReverseVATStatus { get; set; }
            public DataRow DRCustomer { get; set; }
            public bool IsExcludeVAT { get; set; }
            public bool VATRule { get; set; }
            public decimal MinimumMargin { get; set; }
            public bool IsForeignCurrencyDealer { get; set; }
            public string CurrencySymbol { get; set; }
            public string CurrencyName { get; set; }
            public DateTime CurrencyEffectiveDate { get; set; }
            public decimal ExchangeRate { get; set; }
            public int CurrencyID { get; set; }
            public decimal AvailableToSpendInFC { get; set; }
            public decimal DeliveryChargeInFC { get; set; }
            public decimal SubTotalInFC { get; set; }
            public decimal DiscountInFC { get; set; }
            public decimal TaxInFC { get; set; }
            public decimal TotalInFC { get; set; }
            public bool IsEditSaleOrderRegardless { get; set; }
            public bool IsForeignCurrencySelected { get; set; }
            public bool IsQtyAdjusted { get; set; }
            public DataTable SaleOrderDetailsTemp { get; set; }
            public bool IsEditCurrencyAllowed { get; set; }
            public bool IsExchangeRateChanged { get; set; }
            public DateTime ExchangeRateChangeDate { get; set; }
            public decimal ExchangeRateChangeValue { get; set; }
            public void AdjustQtyAndApply(int iProductID, decimal dSellingPrice, int bIsConnectable, int iDispQty, int iCanQty) { }
            public decimal this[DateTime EffectiveDate] { set { } }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        /// <summary>
        /// One sale order line table as the sale screen holds it.
        /// </summary>
        private static DataTable SaleOrderDetails()
        {
            // Only the columns these tests fill or read.
            // TotalsCountAMissingDiscountAndRestockingFeeAsNone adds the tax columns it needs on
            // top.
            DataTable dt = new DataTable("tblSaleOrderDetail");
            dt.Columns.Add("SaleOrderDetailID", typeof(int));
            dt.Columns.Add("ProductID", typeof(int));
            dt.Columns.Add("SellingPrice", typeof(decimal));
            dt.Columns.Add("CostPrice", typeof(decimal));
            dt.Columns.Add("bIsConnectable", typeof(int));
            dt.Columns.Add("Quantity", typeof(int));
            dt.Columns.Add("CanceledQty", typeof(int));
            dt.Columns.Add("TotalTax", typeof(decimal));
            dt.Columns.Add("DiscountAmount", typeof(decimal));
            dt.Columns.Add("RestockingFee", typeof(decimal));
            dt.Columns.Add("Total", typeof(decimal));
            dt.Columns.Add("AchievedGP", typeof(decimal));
            dt.Columns.Add("MinimumGP", typeof(decimal));
            dt.Columns.Add("bSelect", typeof(bool));
            dt.Columns.Add("bManuallyAllocated", typeof(bool));
            return dt;
        }

        private static void AddLine(DataTable dt, int id, int productID, decimal price, int qty)
        {
            // Cost is half the price. TotalTax is one fifth of one unit's price, not of the whole
            // line. Total is qty × (price + price / 5): 10 at 100 gives cost 50, tax 20 and total
            // 1200. Connectable, canceled quantity, discount and fee are 0, and both flags are
            // false.
            dt.Rows.Add(id, productID, price, price / 2, 0, qty, 0, price / 5, 0m, 0m, qty * (price + price / 5), 0m, 0m, false, false);
        }

        /// <summary>
        /// The gross profit rework reads the signed-in user's function rights; this user holds
        /// none, so the check answers no without a message.
        /// </summary>
        private static void SignedInWithoutRights()
        {
            DataSet functions = new DataSet();
            // The rights table has only a FunctionID column and no rows.
            functions.Tables.Add("tblEmployeeFunction").Columns.Add("FunctionID", typeof(int));
            cSession.EmployeeFunction = functions;
        }

        private static SaleQtyAdjustmentView OrderOfTenAt100(decimal availableToSpend)
        {
            SignedInWithoutRights();
            // The working copy the user edits. AcceptChanges marks its row Unchanged, and Copy
            // carries that state into the original placed in SaleData.
            DataTable copy = SaleOrderDetails();
            AddLine(copy, 1, 7, 100m, 10);
            copy.AcceptChanges();
            DataSet sale = new DataSet();
            // The original becomes SaleData.Tables[0], the table the execute tests later read back
            // for committed quantities and row states.
            DataTable original = copy.Copy();
            sale.Tables.Add(original);
            // A Total of 1200 matches the single line's total. AvailableToSpend is the credit the
            // order must fit within.
            return new SaleQtyAdjustmentView { SaleOrderDetailCopy = copy, SaleData = sale, Total = 1200m, AvailableToSpend = availableToSpend };
        }

        [Fact]
        public void AdjustQtyRemovesTheFewestUnitsThatBringTheOrderWithinTheCredit()
        {
            // Each unit costs 100 + 20 tax: 1200 - 4 * 120 = 720 is the first total within 750.
            SaleQtyAdjustmentView view = OrderOfTenAt100(750m);

            // Arguments: product 7, price 100, not connectable, then the despatched and canceled
            // quantities (0 and 0 here, 3 and 2 in the next test).
            new SaleQtyAdjustmentPresenter(view).OnAdjustQty(7, 100m, 0, 0, 0);

            DataRow line = view.SaleOrderDetailCopy.Rows[0];
            Assert.Equal(6, line["Quantity"]);
            // The adjusted line is flagged in bSelect.
            Assert.True((bool)line["bSelect"]);
            // GP of the 6 left: revenue 600 less cost 300.
            Assert.Equal(300m, line["AchievedGP"]);
        }

        [Fact]
        public void AdjustQtyInEditModeNeverCutsDespatchedOrCanceledUnits()
        {
            // No credit at all: only 10 - (3 despatched + 2 canceled) = 5 units may go.
            SaleQtyAdjustmentView view = OrderOfTenAt100(0m);
            view.IsEditSaleOrderRegardless = true;

            new SaleQtyAdjustmentPresenter(view).OnAdjustQty(7, 100m, 0, 3, 2);

            // With no credit the cut stops once the 5 units that may go are gone, leaving 5 rather
            // than 0.
            Assert.Equal(5, view.SaleOrderDetailCopy.Rows[0]["Quantity"]);
        }

        [Fact]
        public void ExecuteQtyAdjustmentsDeletesLinesCutToZeroAndRepricesReducedOnes()
        {
            SaleQtyAdjustmentView view = OrderOfTenAt100(0m);
            // A second line, product 8 at 50 × 4, goes into both the copy and the original. Rows
            // added here stay in Added state.
            AddLine(view.SaleOrderDetailCopy, 2, 8, 50m, 4);
            AddLine(view.SaleData.Tables[0], 2, 8, 50m, 4);
            view.SaleOrderDetailCopy.Rows[0]["Quantity"] = 0;
            view.SaleOrderDetailCopy.Rows[1]["Quantity"] = 1;
            view.SaleOrderDetailsTemp = new DataTable();
            view.SaleOrderDetailsTemp.Columns.Add("SaleOrderDetailID", typeof(int));
            view.SaleOrderDetailsTemp.Columns.Add("bDeleted", typeof(int));
            view.SaleOrderDetailsTemp.Rows.Add(1, 0);

            // Applies the copy's quantities to the original: a line cut to zero is deleted and
            // flagged in the temp table, and a reduced line gets its new quantity and total.
            new SaleQtyAdjustmentPresenter(view).OnExecuteQtyAdjustments();

            DataTable original = view.SaleData.Tables[0];
            Assert.True(view.IsQtyAdjusted);
            Assert.Equal(1, view.SaleOrderDetailsTemp.Rows[0]["bDeleted"]);
            Assert.Equal(DataRowState.Deleted, original.Rows[0].RowState);
            // Convert.ToDecimal compares the value whatever numeric type the commit stored in the
            // int column.
            Assert.Equal(1m, Convert.ToDecimal(original.Rows[1]["Quantity"]));
            // One unit at 50 + 10 tax.
            Assert.Equal(60m, original.Rows[1]["Total"]);
        }

        [Fact]
        public void AdjustAndCommitFindAFractionalPriceUnderACommaDecimalCulture()
        {
            CultureInfo culture = Thread.CurrentThread.CurrentCulture;
            // A culture whose decimal separator is a comma, set for the thread and restored in
            // finally.
            Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                // Each unit costs 99.50 + 19.90 tax: 1194 - 4 * 119.40 = 716.40 is the first total within 750.
                SaleQtyAdjustmentView view = OrderOfTenAt100(750m);
                // Both tables are emptied and refilled with the same line at 99.5, so the price
                // has a fraction. The refilled rows stay in Added state, since no AcceptChanges
                // follows.
                view.SaleOrderDetailCopy.Rows.Clear();
                view.SaleData.Tables[0].Rows.Clear();
                AddLine(view.SaleOrderDetailCopy, 1, 7, 99.5m, 10);
                AddLine(view.SaleData.Tables[0], 1, 7, 99.5m, 10);
                // 10 × (99.5 + 19.9) = 1194, the line's total.
                view.Total = 1194m;
                // One presenter carries both calls, adjust and then execute, as the screen makes
                // them.
                SaleQtyAdjustmentPresenter presenter = new SaleQtyAdjustmentPresenter(view);

                presenter.OnAdjustQty(7, 99.5m, 0, 0, 0);
                presenter.OnExecuteQtyAdjustments();

                // The original table ends at 6 units, the quantity the adjust step found for the
                // copy.
                Assert.Equal(6m, Convert.ToDecimal(view.SaleData.Tables[0].Rows[0]["Quantity"]));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
            }
        }

        [Fact]
        public void TotalsCountAMissingDiscountAndRestockingFeeAsNone()
        {
            SaleQtyAdjustmentView view = OrderOfTenAt100(0m);
            DataTable copy = view.SaleOrderDetailCopy;
            // The tax columns the totals calculation reads, set to 20% and group 1 on the line.
            copy.Columns.Add("TaxRate", typeof(decimal));
            copy.Columns.Add("TaxGroupID", typeof(int));
            copy.Columns.Add("bAppliedReverseVATRule", typeof(bool));
            copy.Rows[0]["TaxRate"] = 20m;
            copy.Rows[0]["TaxGroupID"] = 1;
            // Both deductions are DBNull; the expected totals show they count as 0.
            copy.Rows[0]["DiscountAmount"] = DBNull.Value;
            copy.Rows[0]["RestockingFee"] = DBNull.Value;
            // Product 7 with product type 1 in the product table.
            view.DTProduct = new DataTable();
            view.DTProduct.Columns.Add("ProductID", typeof(int));
            view.DTProduct.Columns.Add("ProductTypeID", typeof(int));
            view.DTProduct.Rows.Add(7, 1);
            // The sale order header goes in as a second table after the detail table at index 0,
            // with no dealer tax group and no dealer tax rate.
            DataTable order = view.SaleData.Tables.Add("tblSaleOrder");
            order.Columns.Add("DealerTaxGroupID", typeof(int));
            order.Columns.Add("DealerTaxRate", typeof(decimal));
            order.Rows.Add(DBNull.Value, DBNull.Value);

            new SaleQtyAdjustmentPresenter(view).OnCalculateTotal();

            // Ten units at 100 + 20 tax, nothing taken off.
            Assert.Equal(1000m, view.SubTotal);
            Assert.Equal(200m, view.Tax);
            Assert.Equal(1200m, view.Total);
        }
    }

    /// <summary>
    /// The server stand-in (stubs/CalritroServices) run in this process on a free local port,
    /// answering from the tables a test gives it; the session points the services at it.
    /// </summary>
    public sealed class StandInServer : IDisposable
    {
        private readonly CalritroServices.Server server;
        /// <summary>
        /// GetTempFileName creates an empty temp file. The held data is written over it, and
        /// Dispose deletes it.
        /// </summary>
        private readonly string dataFile = Path.GetTempFileName();

        public StandInServer(DataSet held)
        {
            // WriteSchema keeps column types, keys and extended properties with the data, so the
            // server reads back the same table shapes a test built.
            held.WriteXml(dataFile, XmlWriteMode.WriteSchema);
            // The server gets the data file and the folder of the wsMain client assembly.
            server = new CalritroServices.Server(dataFile, new[] { Path.GetDirectoryName(typeof(Calritro.View.Common.ws.wsMain).Assembly.Location) });
            // Starting and then stopping a port-0 listener finds a port that is free at this
            // moment for the server to take.
            TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            server.Start(port);
            // The session address gains the port and keeps the same path SignedIn uses.
            cSession.ServerPath = "http://127.0.0.1:" + port + "/calritroservices/wsMain.asmx";
            cSession.DealerCode = "TEST";
            // The shared main service client is replaced with one at the new address, and the
            // utility API client held in Common is cleared.
            Common.oWS = new Calritro.View.Common.ws.wsMain { Url = cSession.ServerPath };
            Common.oWsUtilityAPI = null;
        }

        public void Dispose()
        {
            // Dispose stops the server and removes the data file but resets neither cSession nor
            // Common. The next test class constructor puts the address back through SignedIn.
            server.Stop();
            File.Delete(dataFile);
        }
    }

    /// <summary>
    /// Selecting a serial range for a despatch or a dealer return: the search criteria the
    /// presenters check, and the items already chosen that they leave out of the results.
    /// </summary>
    [Collection("Session")]
    public class RangeSelectPresenterTests
    {
        public RangeSelectPresenterTests()
        {
            // Resets the session address before each test, as in the other classes of the
            // collection.
            SessionCollection.SignedIn();
        }

        /// <summary>
        /// Stub view for despatch range selection. The search inputs and results are plain
        /// properties, and Confirm answers yes. Each despatch helper throws NotSupportedException,
        /// so a test that reached one would end there.
        /// </summary>
        private class DespatchRangeSelectView : IDespatchRangeSelectView
        {
            public List<ReferenceData> TrackableFormatLookUpList { get; set; }
            public List<ReferenceData> TrackableFormatViewList { get; set; }
            public int ProductClassID { get; set; }
            public int ProductID { get; set; }
            public int SiteID { get; set; }
            public int LocationID { get; set; }
            public int SaleOrderID { get; set; }
            public string StartSerial { get; set; }
            public string EndSerial { get; set; }
            public int RangeQty { get; set; }
            public int TrackableFormatID { get; set; }
            public string TrackableIDList { get; set; }
            public DataTable dtTrackableItems { get; set; }
            public DataSet SearchResults { get; set; }
            public DataSet DespatchedItems { get; set; }
            public int DespatchID { get; set; }
            public int DespatchDetailID { get; set; }
            public int TempDespatchDetailID { get; set; }
            public bool IsTrackable { get; set; }
            public int SaleOrderTypeID { get; set; }
            public decimal DespatchTotal { get; set; }
            public bool IsConnectAfterDispatch { get; set; }
            public DataSet dsDespatch { get; set; }
            public DataSet dsSale { get; set; }
            public DataSet dsInventory { get; set; }
            public DataSet dsTrackableItemDespatch { get; set; }
            public DataSet dsInventoryNew { get; set; }
            public DataTable dtSaleOrderItemCopy { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
            public DataRow[] FindConnectionComponent(int ConnectionID, ref DataTable dtConnectionComponent, int ProductID = -1) { throw new NotSupportedException(); }
            public DataRow[] FindProductClass(int ProductClassID, ref DataTable dtProductClass) { throw new NotSupportedException(); }
            public bool IsProductSupplierValid(int ConnectionDefinitionID, int ProductTypeID, int SupplierID) { throw new NotSupportedException(); }
            public bool IsConnectionFullyAllocated(int ConnectionID, ref DataTable dtConnectionComponent, ref DataTable dtProduct, ref DataTable dtProductClass) { throw new NotSupportedException(); }
            public bool MergeIntangibleConnected_Despatched(int ConnectionID, int DespatchID, int SaleID, ref DataTable dtConnection, ref DataTable dtConnectionComponent, ref DataTable dtProduct, ref DataTable dtProductClass, ref DataTable dtDespatchDetail, ref DataTable dtSaleOrderDetail, ref DataTable dtTrackableItemDespatch, bool bConnectAfterDispatch = true, bool bAddNonDespatchedConn = false) { throw new NotSupportedException(); }
            public DataRow[] FindInventoryNew(int ProductID, ref DataTable dtInventoryNew, int LocationID = -1) { throw new NotSupportedException(); }
            public bool UpdateInventory(int Location, int Quantity, int Product, int TrackableItemID, int StockSiteID, int SaleID, ref DataTable dtInventoryNew, ref DataTable dtInventory, ref DataTable dtInventoryAudit, ref DataTable dtInventoryAuditDetail, ref DataTable dtDespatchDetail, int ContainerID, ref DataTable dtInventoryContainer, DataTable dtInventoryContainernew) { throw new NotSupportedException(); }
            public bool InventoryAuditAdd(int ProductID, int LocationID, int LocationQty, int ObjectTypeID, int ObjectID, int OldStatusID, int NewStatusID, ref DataTable dtInventoryAudit, ref DataTable dtInventoryAuditDetail, int TrackableItemID = 0, int ContainerID = -1) { throw new NotSupportedException(); }
            public DataRow[] FindInventory(int ProductID, ref DataTable dtInventory, int LocationID = -1) { throw new NotSupportedException(); }
            public DataRow[] FindInventoryWithContainer(int ProductID, ref DataTable dtInventory, int LocationID = -1, int ContainerID = 0) { throw new NotSupportedException(); }
            public decimal CalculateDespatchTotal(ref DataTable dtDD, ref DataTable dtSD) { throw new NotSupportedException(); }
            public bool IsValidScanText(string strScanText) { throw new NotSupportedException(); }
            public void GetToBeDespatchedTrackableItems(ref DataGridView dgv, ref DataTable dtDespatchDetail, ref DataTable dtTrackableItemDespatch, int ProductID, int Location, bool IsSelect, int ContainerID = 0) { throw new NotSupportedException(); }
        }

        /// <summary>
        /// Stub view for dealer return range selection; Confirm answers yes.
        /// </summary>
        private class DealerReturnRangeSelectView : IDealerReturnRangeSelectView
        {
            public List<ReferenceData> TrackableFormatLookUpList { get; set; }
            public int DealerID { get; set; }
            public string StartSerial { get; set; }
            public string EndSerial { get; set; }
            public int RangeQty { get; set; }
            public int TrackableFormatID { get; set; }
            public string TrackableIDList { get; set; }
            public DataSet SearchResults { get; set; }
            public DataSet DealerReturn { get; set; }
            public bool IsDetailsUpdated { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        /// <summary>
        /// Rows of the trackable item table with Format1 built from the ID: 1 gives
        /// "350000000000001", which matches the serials the tests search between. From ID 10 on,
        /// the serial grows to 16 characters.
        /// </summary>
        private static DataTable TrackableItems(params int[] ids)
        {
            DataTable dt = new DataTable("tblTrackableItem");
            dt.Columns.Add("TrackableItemID", typeof(int));
            dt.Columns.Add("Format1", typeof(string));
            foreach (int id in ids) dt.Rows.Add(id, "35000000000000" + id);
            return dt;
        }

        [Fact]
        public void DespatchRangeNeedsAStartSerialAndAQuantityOrAnEndSerial()
        {
            // A single space counts as a blank starting serial.
            DespatchRangeSelectView view = new DespatchRangeSelectView { StartSerial = " ", EndSerial = "" };
            DespatchRangeSelectPresenter presenter = new DespatchRangeSelectPresenter(view);

            presenter.OnSearch();
            Assert.Equal("Starting serial cannot be blank", view.ErrorMessage);

            // With a start serial set but no end serial and RangeQty left at 0, the second check
            // fails.
            view.StartSerial = "350000000000001";
            presenter.OnSearch();
            Assert.Equal("Quantity and ending serial both cannot be blank", view.ErrorMessage);
            // Neither failing check leads to a search, so no results are set.
            Assert.Null(view.SearchResults);
        }

        [Fact]
        public void DespatchRangeLeavesOutTheItemsAlreadyChosen()
        {
            // The server holds items 1 to 4, and the search range below covers all four.
            DataSet held = new DataSet("Calritro");
            held.Tables.Add(TrackableItems(1, 2, 3, 4));
            using (new StandInServer(held))
            {
                // dtTrackableItems holds the items already chosen, 2 and 3, which the results must
                // leave out.
                DespatchRangeSelectView view = new DespatchRangeSelectView
                {
                    StartSerial = "350000000000001",
                    EndSerial = "350000000000004",
                    dtTrackableItems = TrackableItems(2, 3)
                };

                new DespatchRangeSelectPresenter(view).OnSearch();

                // The results come back as the first table of SearchResults: items 1 then 4, with
                // an added bActionSelect column.
                DataTable found = view.SearchResults.Tables[0];
                Assert.Equal(new[] { 1, 4 }, new[] { (int)found.Rows[0]["TrackableItemID"], (int)found.Rows[1]["TrackableItemID"] });
                Assert.Equal(2, found.Rows.Count);
                Assert.True(found.Columns.Contains("bActionSelect"));
                // The count of items left out is reported through ShowMessage.
                Assert.Equal("2 items are already selected for despatch", view.ShowMessage);
            }
        }

        [Fact]
        public void DealerReturnRangeNeedsAStartSerialAndAQuantityOrAnEndSerial()
        {
            // Here the start serial is empty and the end serial a single space, the reverse of the
            // despatch test; both still count as blank.
            DealerReturnRangeSelectView view = new DealerReturnRangeSelectView { StartSerial = "", EndSerial = " " };
            DealerReturnRangeSelectPresenter presenter = new DealerReturnRangeSelectPresenter(view);

            presenter.OnSearch();
            Assert.Equal("Starting serial cannot be blank", view.ErrorMessage);

            view.StartSerial = "350000000000001";
            presenter.OnSearch();
            Assert.Equal("Quantity and ending serial both cannot be blank", view.ErrorMessage);
            Assert.Null(view.SearchResults);
        }
    }
}

namespace Calritro.Tests
{
    using System.Collections.Generic;
    using Calritro.View.Common.wsStockAPI;
    using Calritro.View.Common.wsUtilityAPI;
    using Calritro.View.Presenter.Stock;
    using Calritro.View.Presenter.Utility;
    using Calritro.View.StockView;
    using Calritro.View.UtilityView;
    using Xunit;

    /// <summary>
    /// What the stock and utility set up screens refuse to save.
    /// </summary>
    [Collection("Session")]
    public class SetupPresenterTests
    {
        public SetupPresenterTests()
        {
            // Resets the session address before each test.
            SessionCollection.SignedIn();
        }

        /// <summary>
        /// Stub view for trackable format details; ShowDelete ignores its value.
        /// </summary>
        private class TrackableFormatDetailsView : ITrackableFormatDetailsView
        {
            public string TrackableFormatName { get; set; }
            public string Description { get; set; }
            public int DataTypeID { get; set; }
            public List<Calritro.View.Common.wsUtilityAPI.ReferenceData> DataTypeList { get; set; }
            public int TrackableFormatTypeID { get; set; }
            public List<Calritro.View.Common.wsUtilityAPI.ReferenceData> TrackableFormatTypeList { get; set; }
            public int MinLength { get; set; }
            public int MaxLength { get; set; }
            public bool IsEnteredAtPOS { get; set; }
            public ITrackableFormatSearchView Owner { get; set; }
            public TrackableFormats CurrentTrackableFormat { get; set; }
            public bool ShowDelete { set { } }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void TrackableFormatSaveListsEveryMissingField()
        {
            // Only the name is set, to empty; DataTypeID and TrackableFormatTypeID stay 0.
            TrackableFormatDetailsView view = new TrackableFormatDetailsView { TrackableFormatName = "" };

            new TrackableFormatDetailsPresenter(view).OnSave();

            // All three missing fields are listed, separated by \n, in the order name, data type
            // and format type. ShowMessage stays null, so no save was reported.
            Assert.Equal("Name is mandatory\nData Type is mandatory\nTrackable Format Type is mandatory", view.ValidationMessage);
            Assert.Null(view.ShowMessage);
        }

        private class ExportFileConfigurationView : IExportFileConfigurationView
        {
            public int SelectedExportFileTypeID { get; set; }
            public int ExportFileTypeID { get; set; }
            public ExportFileType ExportFileType { get; set; }
            public List<ExportFileColumn> ExportFileColumnList { get; set; }
            public List<ExportFileType> ExportFileTypeList { get; set; }
            public List<Calritro.View.Common.wsUtilityAPI.ReferenceData> ExportFileTypeReferenceList { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void ExportFileLayoutWithARepeatedColumnOrderIsNotSaved()
        {
            List<ExportFileColumn> columns = new List<ExportFileColumn>();
            // OrderSequence is a string. The orders 1, 2, 2, 3, 3, 3 repeat 2 twice and 3 three
            // times.
            foreach (int order in new[] { 1, 2, 2, 3, 3, 3 }) columns.Add(new ExportFileColumn { OrderSequence = order.ToString() });
            ExportFileConfigurationView view = new ExportFileConfigurationView { ExportFileColumnList = columns };

            new ExportFileConfigurationPresenter(view).OnSave();

            // Each repeated value is named once, even 3, which appears three times.
            Assert.Equal("Duplications found in Sequence :\n\t 2, 3", view.ValidationMessage);
            Assert.Null(view.ShowMessage);
            // Neither a success message nor an error is set, so the layout was not saved.
            Assert.Null(view.ErrorMessage);
        }
    }
}

namespace Calritro.Tests
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using Calritro.View.Common;
    using Calritro.View.Common.wsPriceBookAPI;
    using Calritro.View.PriceBook;
    using Calritro.View.Presenter.PriceBook;
    using Xunit;
    using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

    /// <summary>
    /// The price book category list the set up screen saves.
    /// </summary>
    [Collection("Session")]
    public class PriceBookPresenterTests
    {
        public PriceBookPresenterTests()
        {
            // Resets the session address before each test.
            SessionCollection.SignedIn();
        }

        private class PriceBookCategorySetUpView : IPriceBookCategorySetUpView
        {
            public List<PriceBookCategory> PriceBookCategoryList { get; set; }
            public List<PriceBookCategory> ChangedPriceBookCategoryList { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        /// <summary>
        /// Builds a view whose category list holds the given names in order and whose changed list
        /// is empty.
        /// </summary>
        private static PriceBookCategorySetUpView Categories(params string[] names)
        {
            List<PriceBookCategory> list = new List<PriceBookCategory>();
            foreach (string name in names) list.Add(new PriceBookCategory { PriceBookCategoryName = name });
            return new PriceBookCategorySetUpView { PriceBookCategoryList = list, ChangedPriceBookCategoryList = new List<PriceBookCategory>() };
        }

        [Fact]
        public void CategoryNamesThatDifferOnlyInCaseAreDuplicates()
        {
            // "Retail" and "RETAIL" differ only in case.
            PriceBookCategorySetUpView view = Categories("Retail", "Dealer", "RETAIL");

            Assert.False(new PriceBookCategorySetUpPresenter(view).OnSave());
            Assert.Equal("Duplicates found in price book categories", view.ErrorMessage);
        }

        [Fact]
        public void ABlankCategoryNameIsRefusedBeforeDuplicatesAreLookedFor()
        {
            // The two blank names would also be duplicates of each other. The blank-name error is
            // the one reported, so that check runs first.
            PriceBookCategorySetUpView view = Categories("Retail", "", "");

            Assert.False(new PriceBookCategorySetUpPresenter(view).OnSave());
            Assert.Equal("Invalid price book category name found", view.ErrorMessage);
        }

        [Fact]
        public void AValidListWithNoChangedRowsSavesNothingAndSucceeds()
        {
            PriceBookCategorySetUpView view = Categories("Retail", "Dealer");

            // With an empty changed list, OnSave returns true and reports "No Data Saved" as a
            // validation message, not as an error.
            Assert.True(new PriceBookCategorySetUpPresenter(view).OnSave());
            Assert.Equal("No Data Saved", view.ValidationMessage);
            Assert.Null(view.ErrorMessage);
        }

        private class DealerPriceBookCategoryView : IDealerPriceBookCategoryView
        {
            public List<ReferenceData> NetworkList { get; set; }
            public List<ReferenceData> EmployeeList { get; set; }
            public List<ReferenceData> CustomerCategoryList { get; set; }
            public List<ReferenceData> PriceBookCategoryList { get; set; }
            public List<ReferenceData> FromPriceBookCategoryList { get; set; }
            public List<ReferenceData> ToPriceBookCategoryList { get; set; }
            public Dictionary<string, string> ViewConfigurationList { get; set; }
            public List<DealerNetwotk> SelectedDealerNetworks { get; set; }
            public DateTime EffectiveDate { get; set; }
            public DateTime ConfigurationDate { get; set; }
            public DataTable DealerPriceBookDT { get; set; }
            public int AccountManagerID { get; set; }
            public int DealerCategoryID { get; set; }
            public string DealerIDs { get; set; }
            public int ConfigurationTypeID { get; set; }
            public bool IsOnlyActive { get; set; }
            public int NetworkID { get; set; }
            public int PriceBookCategoryID { get; set; }
            public int ApplyCategoryID { get; set; }
            public int BelongToCategoryID { get; set; }
            public int ChangePriceBookCategoryOption { get; set; }
            public int ChangeFromPriceBookCategoryID { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            /// <summary>
            /// Holds the last confirmation text, so the test can check what the user was asked.
            /// </summary>
            public string Asked;
            public bool Confirm(string confirmationMsg) { Asked = confirmationMsg; return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void DealersOfAnyCategoryTakeTheAppliedOneWhenNoFromCategoryIsChosen()
        {
            // Two searched dealers on network 1, in categories 1 and 2.
            DataSet held = new DataSet("Calritro");
            DataTable dealers = held.Tables.Add("tblDealerPriceBookCategory");
            dealers.Columns.Add("NetworkID", typeof(int));
            dealers.Columns.Add("PriceBookCategoryID", typeof(int));
            dealers.Columns.Add("Dealer.ID", typeof(int));
            dealers.Columns.Add("Dealer.Name", typeof(string));
            // The key on Dealer.ID and NetworkID is written with the schema, so the server side
            // gets the same row key.
            dealers.PrimaryKey = new[] { dealers.Columns["Dealer.ID"], dealers.Columns["NetworkID"] };
            dealers.ExtendedProperties["Lines"] = "DealerPriceBookCategorySaveWithCompression:PriceBookCategoryID|Dealer.ID|NetworkID";
            dealers.Rows.Add(1, 1, 21, "Northgate Mobiles");
            dealers.Rows.Add(1, 2, 22, "Quayside Phones");
            // The session's system settings are replaced with a single setting row and restored in
            // finally.
            DataSet settings = cSession.SystemSettings;
            cSession.SystemSettings = new DataSet();
            cSession.SystemSettings.Tables.Add("tblSystemSetting").Columns.Add("SystemSettingID", typeof(int));
            cSession.SystemSettings.Tables[0].Columns.Add("Value", typeof(string));
            cSession.SystemSettings.Tables[0].Rows.Add(1011, "2020-01-01");
            try
            {
                using (new StandInServer(held))
                {
                    // The "belong to" option with its category combo left at Not Set (0), as the form reads it.
                    DealerPriceBookCategoryView view = new DealerPriceBookCategoryView
                    {
                        NetworkID = 1,
                        NetworkList = new List<ReferenceData> { new ReferenceData { ID = 1, Name = "Network One" } },
                        PriceBookCategoryList = new List<ReferenceData> { new ReferenceData { ID = 0, Name = "<<Not Set>>" }, new ReferenceData { ID = 1, Name = "Gold" }, new ReferenceData { ID = 2, Name = "Silver" }, new ReferenceData { ID = 3, Name = "Bronze" } },
                        EffectiveDate = new DateTime(2030, 1, 1),
                        ChangePriceBookCategoryOption = (int)DealerPriceBookCategoryOption.BelongsTo,
                        ApplyCategoryID = 3
                    };
                    // The first search loads the two dealers that the save then updates.
                    DealerPriceBookCategoryPresenter presenter = new DealerPriceBookCategoryPresenter(view);
                    presenter.OnSearch();

                    Assert.True(presenter.OnSave());
                    // The confirmation names the applied category, ID 3 ("Bronze"), in capitals.
                    Assert.StartsWith("Do you want to update all dealers (searched) to BRONZE", view.Asked);

                    // Searching again reads back what the save stored. Both dealers, sorted by
                    // DealerID, now show 3 in column 1ID, although they started in categories 1
                    // and 2.
                    presenter.OnSearch();
                    Assert.Equal(new[] { 3, 3 }, view.DealerPriceBookDT.Select("", "DealerID").Select(row => (int)row["1ID"]));
                }
            }
            finally
            {
                cSession.SystemSettings = settings;
            }
        }
    }
}

namespace Calritro.Tests
{
    using System;
    using System.Collections.Generic;
    using Calritro.View.Common.wsRepairOrderAPI;
    using Calritro.View.Presenter.Repair;
    using Calritro.View.RepairView;
    using Xunit;
    using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

    /// <summary>
    /// The criteria the repair searches insist on before they ask the server.
    /// </summary>
    [Collection("Session")]
    public class RepairSearchPresenterTests
    {
        public RepairSearchPresenterTests()
        {
            // Resets the session address before each test.
            SessionCollection.SignedIn();
        }

        /// <summary>
        /// Stub view for the sale search; SelectedItems returns null.
        /// </summary>
        private class SaleSearchWithItemView : ISaleSearchWithItemView
        {
            public string ScanText { get; set; }
            public string SaleOrderRef { get; set; }
            public string CustomerName { get; set; }
            public string InvoiceRef { get; set; }
            public string TrackableNo { get; set; }
            public string Mobile { get; set; }
            public string ProductCode { get; set; }
            public DateTime? StartDate { get; set; }
            public DateTime? EndDate { get; set; }
            public List<ReferenceData> SalePersonList { get; set; }
            public int SalePersonID { get; set; }
            public int CustomerID { get; set; }
            public List<SaleSearchWithItemResult> SaleSearchWithItemResultList { get; set; }
            public List<SaleSearchWithItemResult> SelectedItems { get { return null; } }
            public bool IsEmployeeNameStartWith { get; set; }
            public bool IsShowAll { get; set; }
            public string ShowAdvanceText { get; set; }
            public string SearchResultText { get; set; }
            public bool ShowAdvance { get; set; }
            public ISaleSearchWithItemView Owner { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void SaleSearchWantsACriterionAValidRangeAndMoreThanAProduct()
        {
            // An empty product code is the only thing set, so no criterion is given.
            SaleSearchWithItemView view = new SaleSearchWithItemView { ProductCode = "" };
            SaleSearchWithItemPresenter presenter = new SaleSearchWithItemPresenter(view);

            presenter.OnSearch();
            Assert.Equal("Please provide at least one search criteria to search.", view.ValidationMessage);

            // A product code on its own is refused.
            view.ProductCode = "NOK3310";
            presenter.OnSearch();
            Assert.Equal("You cant search by Product only. Please provide one more search criteria.", view.ValidationMessage);

            // The dates are the wrong way round. With them added the product code is no longer
            // alone, so the range check is reached and fails.
            view.StartDate = new DateTime(2026, 3, 5);
            view.EndDate = new DateTime(2026, 3, 4);
            presenter.OnSearch();
            Assert.Equal("Please provide valid date range to search.", view.ValidationMessage);
        }

        private class RepairOrderSearchView : IRepairOrderSearchView
        {
            public string RepairOrderRef { get; set; }
            public string CustomerName { get; set; }
            public string DefectNote { get; set; }
            public string TrackableNo { get; set; }
            public string Mobile { get; set; }
            public string Product { get; set; }
            public DateTime? StartDate { get; set; }
            public DateTime? EndDate { get; set; }
            public List<ReferenceData> UserList { get; set; }
            public int UserID { get; set; }
            public List<RepairOrder> RepairOrderList { get; set; }
            /// <summary>
            /// SelectedItems returns a new empty list on each read.
            /// </summary>
            public List<RepairOrderSearchResult> SelectedItems { get { return new List<RepairOrderSearchResult>(); } }
            public bool IsEmployeeNameStartWith { get; set; }
            public bool IsShowAll { get; set; }
            public string ShowAdvanceText { get; set; }
            public string SearchResultText { get; set; }
            public bool ShowAdvance { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return true; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        [Fact]
        public void RepairOrderSearchWantsACriterionAndAStartNotAfterTheEnd()
        {
            // Nothing is set at all.
            RepairOrderSearchView view = new RepairOrderSearchView();
            RepairOrderSearchPresenter presenter = new RepairOrderSearchPresenter(view);

            presenter.OnSearch();
            Assert.Equal("Please provide at least one search criteria to search.", view.ValidationMessage);

            // The dates alone count as a criterion, so the next message is about their order: a
            // start of 5 March after an end of 4 March is refused.
            view.StartDate = new DateTime(2026, 3, 5);
            view.EndDate = new DateTime(2026, 3, 4);
            presenter.OnSearch();
            Assert.Equal("Please provide valid date range to search.", view.ValidationMessage);
        }
    }
}
