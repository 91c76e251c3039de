/*
 * Builds small workbooks in a temp file with ClosedXML and feeds them either straight to
 * ImportExportExcel or through ImportFilePresenter with a stub view, then asserts what the view or
 * the workbook holds afterwards. The constructor signs the session in and fills in the employee
 * function rights. Tests that need the server wrap their calls in a StandInServer loaded with
 * their own tables. Tests that touch SystemSettings swap it out and restore it in finally. The
 * presenter is driven as the screen drives it: OnFind first, then OnImport.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Presenter.Utility;
using Calritro.View.UtilityView;
using ClosedXML.Excel;
using Xunit;
using wsStockAPI = Calritro.View.Common.wsStockAPI;

namespace Calritro.Tests
{
    /// <summary>
    /// Importing a template file through the import screen's presenter (ImportFilePresenter) and
    /// the workbook reader it uses (ImportExportExcel): the product template and a price book's
    /// product commissions.
    /// </summary>
    [Collection("Session")]
    public class ImportFileTests : IDisposable
    {
        /// <summary>
        /// A fresh .xlsx path per test. xUnit builds a new instance for each test, so each test
        /// writes its own workbook and Dispose removes it.
        /// </summary>
        private readonly string file = Path.Combine(Path.GetTempPath(), "import-" + Guid.NewGuid().ToString("N") + ".xlsx");

        public ImportFileTests()
        {
            SessionCollection.SignedIn();
            // The user may import manufacturers, departments, categories and products (MenuIDs 201-204).
            DataSet functions = new DataSet();
            DataTable table = functions.Tables.Add("tblEmployeeFunction");
            table.Columns.Add("FunctionID", typeof(int));
            table.Columns.Add("bIsOverride", typeof(bool));
            foreach (int id in new[] { 201, 202, 203, 204 }) table.Rows.Add(id, false);
            // This replaces whatever rights the static session held from an earlier test. The
            // good-product test later swaps in the shipped rights instead.
            cSession.EmployeeFunction = functions;
        }

        public void Dispose()
        {
            if (File.Exists(file)) File.Delete(file);
        }

        /// <summary>
        /// Stub view: each property stores what the presenter sets, Confirm declines every
        /// question, and LoadForm shows nothing.
        /// </summary>
        private class ImportFileView : IImportFileView
        {
            public string Title { get; set; }
            public string FileName { get; set; }
            public List<ImportTasks> TasksList { get; set; }
            public ImportExportTypes ImportType { get; set; }
            public int Progress { get; set; }
            public string ValidationErrors { get; set; }
            public IList ExistingData { get; set; }
            public int ObjectID { get; set; }
            public DataSet Data { get; set; }
            public DateTime EffectiveDate { get; set; }
            public bool ImportFinancialDetails { get; set; }
            public string ErrorMessage { get; set; }
            public string ShowMessage { get; set; }
            public string ValidationMessage { get; set; }
            public bool Confirm(string confirmationMsg) { return false; }
            public void LoadForm(bool showDialog = false, int iFormStartPosition = 1) { }
        }

        /// <summary>
        /// Adds one named sheet to the test's workbook and creates the file on the first call.
        /// Headers go in row 1 and rows[r] in row r + 2, one value per column.
        /// </summary>
        private void WriteSheet(string sheetName, string[] headers, params object[][] rows)
        {
            // Reopening the existing file keeps the sheets written by earlier calls, so a test can
            // build a multi-sheet template with several calls.
            using (XLWorkbook book = File.Exists(file) ? new XLWorkbook(file) : new XLWorkbook())
            {
                IXLWorksheet sheet = book.Worksheets.Add(sheetName);
                for (int c = 0; c < headers.Length; c++) sheet.Cell(1, c + 1).Value = headers[c];
                for (int r = 0; r < rows.Length; r++)
                    for (int c = 0; c < rows[r].Length; c++)
                        sheet.Cell(r + 2, c + 1).Value = XLCellValue.FromObject(rows[r][c]);
                // A workbook opened from the file can Save in place; a new one has no path yet and
                // needs SaveAs.
                if (File.Exists(file)) book.Save(); else book.SaveAs(file);
            }
        }

        [Fact]
        public void AProductTemplateIsReadByItsHeadersAndTheRefusedRowsAreMarked()
        {
            // Sheets are named with a number and a type. The product headers here carry spaces
            // ("Product Code"), unlike the run-together headers in the next test, and the reader
            // still maps them to the right fields.
            WriteSheet("03 - Manufacturer", new[] { "Name" }, new object[] { "Nokia" }, new object[] { "Apple" });
            WriteSheet("08 - Product", new[] { "Product Code", "Product Name", "Manufacturer", "Selling Price", "Is Active" },
                       new object[] { "P1", "Phone one", "Nokia", 99.5, "Yes" },
                       new object[] { "P2", "Phone two", "Apple", 10, "No" });
            ImportExportExcel excel = new ImportExportExcel();

            // The SiteID of the template passed in is copied onto each product read, as the check
            // on the second product shows.
            wsStockAPI.ProductTemplate template = excel.ImportProduct(file, new wsStockAPI.ProductTemplate { SiteID = 3 });

            Assert.Equal(new[] { "Nokia", "Apple" }, template.ManufactureList.Select(m => m.Name));
            Assert.Equal(2, template.ProductList.Length);
            Assert.Equal("Phone one", template.ProductList[0].ProductName);
            Assert.Equal(99.5m, template.ProductList[0].SellingPrice);
            Assert.Equal("Nokia", template.ProductList[0].Manufacturer.Name);
            Assert.True(template.ProductList[0].IsActive);
            Assert.False(template.ProductList[1].IsActive);
            Assert.Equal(3, template.ProductList[1].SiteID);
            // No category sheet was written, so the category list stays null rather than empty.
            Assert.Null(template.ProductCategoryList);

            // Only the product error list is given. The error's Name "P2" matches the product
            // code, whose data row is sheet row 3 (headers in row 1, P1 in row 2).
            excel.ListImportErrors(file, null, null, null,
                                   new List<wsStockAPI.ProductError> { new wsStockAPI.ProductError { Name = "P2", ErrorMessage = "Unknown manufacturer" } },
                                   template);

            using (XLWorkbook book = new XLWorkbook(file))
            {
                IXLWorksheet products = book.Worksheet("08 - Product");
                // The refused row's first cell is filled light pink and carries the error text as
                // a cell comment, while P1's row keeps its fill.
                Assert.Equal(XLColor.LightPink, products.Cell(3, 1).Style.Fill.BackgroundColor);
                Assert.Contains("Unknown manufacturer", products.Cell(3, 1).GetComment().Text);
                Assert.NotEqual(XLColor.LightPink, products.Cell(2, 1).Style.Fill.BackgroundColor);
            }
        }

        [Fact]
        public void AGoodProductFileIsImportedWithTheShippedRightsAndTemplate()
        {
            WriteSheet("03 - Manufacturer", new[] { "Name" }, new object[] { "Acme Mobile" });
            WriteSheet("06 - Product", new[] { "ProductCode", "ProductName", "Manufacturer", "SellingPrice", "IsActive" },
                       new object[] { "ACM10", "Acme A10", "Acme Mobile", 89.99, "TRUE" });
            DataSet held = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(typeof(CalritroServices.Server).Assembly.Location), "data.xml"));
            // The Administrator's rights, as the sign-in keeps them.
            cSession.EmployeeFunction = new DataSet();
            cSession.EmployeeFunction.Tables.Add(held.Tables["tblEmployeeFunction"].Copy());
            using (new StandInServer(held))
            {
                // As the main window's Import Product button opens it.
                ImportFileView view = new ImportFileView { ImportType = ImportExportTypes.Product, FileName = file };
                ImportFilePresenter presenter = new ImportFilePresenter(view);
                // OnFind runs before OnImport, as on the screen. The test expects one task entry
                // for manufacturers and one for products, each counting the rows saved.
                presenter.OnFind();

                presenter.OnImport();

                Assert.Null(view.ValidationMessage);
                Assert.Equal(new[] { "1 Manufactures Added/Updated Successfully", "1 Products Added/Updated Successfully" }, view.TasksList.Select(task => task.TaskName));
            }
        }

        [Fact]
        public void APriceBookCommissionFileSavesOnlyTheChangedAndTheNewProducts()
        {
            // Four rows: product 1 nudged to 10.004, product 2 changed, product 3 new, and a row
            // with no ProductID.
            WriteSheet("Product Commission", new[] { "ProductID", "ProductCode", "ProductName", "CommissionValue" },
                       new object[] { 1, "T1", "Tariff one", 10.004 },
                       new object[] { 2, "T2", "Tariff two", 12.5 },
                       new object[] { 3, "T3", "Tariff three", 7 },
                       new object[] { "", "", "no product", 5 });
            // Existing commissions for owner 7, as the screen passes them. Against these the
            // expected count is 2: product 2 (11 to 12.5) and product 3 (new). Product 1's 10.004
            // against a stored 10 and the row with no ID are not counted.
            List<PriceBookCommission> existing = new List<PriceBookCommission>
            {
                new PriceBookCommission { OwnerID = 7, ProductID = 1, CommissionValue = 10m },
                new PriceBookCommission { OwnerID = 7, ProductID = 2, CommissionValue = 11m }
            };
            using (new StandInServer(new DataSet()))
            {
                // The price book commission screen opens the import with this kind (frmPriceBookCommission.vb:362).
                ImportFileView view = new ImportFileView { ImportType = ImportExportTypes.ImportPriceBookCommission, FileName = file, ObjectID = 7, ExistingData = existing };
                ImportFilePresenter presenter = new ImportFilePresenter(view);
                presenter.OnFind();

                // OnImport reports success through its return value as well as through the single
                // task entry, and leaves Progress at 100.
                Assert.True(presenter.OnImport());

                Assert.Equal("Price Book Product Commission file import", view.Title);
                Assert.Single(view.TasksList);
                Assert.Equal("2 Price Book Product Commission Details Added Successfully", view.TasksList[0].TaskName);
                Assert.Equal(100, view.Progress);
            }
        }

        [Fact]
        public void APriceBookCommissionFileIntoABookWithNoCommissionsSavesEveryProduct()
        {
            WriteSheet("Product Commission", new[] { "ProductID", "ProductCode", "ProductName", "CommissionValue" },
                       new object[] { 1, "T1", "Tariff one", 10 },
                       new object[] { 2, "T2", "Tariff two", 12.5 });
            using (new StandInServer(new DataSet()))
            {
                // With no existing commissions there is nothing to compare against, so both file
                // rows count as new.
                ImportFileView view = new ImportFileView { ImportType = ImportExportTypes.ImportPriceBookCommission, FileName = file, ObjectID = 7, ExistingData = new List<PriceBookCommission>() };
                ImportFilePresenter presenter = new ImportFilePresenter(view);
                presenter.OnFind();

                Assert.True(presenter.OnImport());

                Assert.Equal("2 Price Book Product Commission Details Added Successfully", view.TasksList[0].TaskName);
            }
        }

        [Fact]
        public void AConnectionFileWithASimOnlyAndAHandsetOnlyConnectionPassesTheStockCheck()
        {
            // An empty cell is read as DBNull: the SIM-only connection leaves Handset empty,
            // the handset-only one SimCard.
            WriteSheet("B2BConnectImportData", new[] { "ConnectionID", "Tariff", "PhoneNumber", "Handset", "SimCard" },
                       new object[] { 1, "Tariff one", "07700900001", null, "SIM1" },
                       new object[] { 2, "Tariff one", "07700900002", "H1", null });
            // The two connections the file rows refer to, both inactive, each with its serial and
            // DeviceSucceed 1. Each also has one component: product type 5 for connection 1 and
            // type 1 for connection 2.
            DataSet data = new DataSet();
            DataTable connections = data.Tables.Add("tblConnection");
            connections.Columns.Add("ConnectionID", typeof(int));
            connections.Columns.Add("bActive", typeof(bool));
            connections.Columns.Add("SerialNumber", typeof(string));
            connections.Columns.Add("DeviceSucceed", typeof(int));
            connections.Rows.Add(1, false, "SIM1", 1);
            connections.Rows.Add(2, false, "H1", 1);
            DataTable components = data.Tables.Add("tblConnectionComponent");
            components.Columns.Add("ConnectionID", typeof(int));
            components.Columns.Add("ProductTypeID", typeof(int));
            components.Rows.Add(1, 5);
            components.Rows.Add(2, 1);
            // SystemSettings is static session state. It is swapped for an empty set and restored
            // in finally, so later tests see the original.
            DataSet settings = cSession.SystemSettings;
            cSession.SystemSettings = new DataSet();
            try
            {
                ImportFileView view = new ImportFileView { ImportType = ImportExportTypes.B2BConnection, FileName = file, Data = data };
                ImportFilePresenter presenter = new ImportFilePresenter(view);
                presenter.OnFind();

                presenter.OnImport();

                // A null ValidationErrors means both connections passed, although each lacks one
                // of its two devices.
                Assert.Null(view.ValidationErrors);
            }
            finally
            {
                cSession.SystemSettings = settings;
            }
        }

        [Fact]
        public void AConnectionWithAGoodPacScheduledForLaterIsImported()
        {
            // The PAC is five characters with its expiry; the connection is scheduled from tomorrow.
            WriteSheet("B2BConnectImportData", new[] { "ConnectionID", "Tariff", "PhoneNumber", "Handset", "SimCard", "OrderProductID", "ConnectionReference", "Quantity", "PACNumber", "PACExpirationDate", "CycleScheduledFromDate", "IsDespatch" },
                       new object[] { 1, "Tariff one", "07700900001", null, null, 7, 1, 1, "ABC12", DateTime.Today.AddDays(20).ToString("yyyy-MM-dd"), DateTime.Today.AddDays(1).ToString("yyyy-MM-dd"), "False" });
            // Connection 1, inactive and with no components, is the only one the file row refers
            // to. The file's dates are built from DateTime.Today, so the PAC expiry (20 days on)
            // and the schedule (tomorrow) stay in the future on any run.
            DataSet data = new DataSet();
            DataTable connections = data.Tables.Add("tblConnection");
            connections.Columns.Add("ConnectionID", typeof(int));
            connections.Columns.Add("bActive", typeof(bool));
            connections.Rows.Add(1, false);
            DataTable components = data.Tables.Add("tblConnectionComponent");
            components.Columns.Add("ConnectionID", typeof(int));
            components.Columns.Add("ProductTypeID", typeof(int));
            DataSet settings = cSession.SystemSettings;
            cSession.SystemSettings = new DataSet();
            try
            {
                // Five of the ordered product (7) are in stock.
                DataSet held = new DataSet("Server");
                // The file orders a quantity of 1 of product 7, within the stock held here.
                DataTable inventory = held.Tables.Add("tblInventory");
                inventory.Columns.Add("ProductID", typeof(int));
                inventory.Columns.Add("QtyInStock", typeof(int));
                inventory.Rows.Add(7, 5);
                using (new StandInServer(held))
                {
                    ImportFileView view = new ImportFileView { ImportType = ImportExportTypes.B2BConnectTree, FileName = file, Data = data };
                    ImportFilePresenter presenter = new ImportFilePresenter(view);
                    presenter.OnFind();

                    presenter.OnImport();

                    // The task name starts with how many of the connections went through, here 1
                    // of 1.
                    Assert.StartsWith("1 of 1 ", view.TasksList[0].TaskName);
                }
            }
            finally
            {
                cSession.SystemSettings = settings;
            }
        }

        [Fact]
        public void ExportedCommissionsComeBackForTheBookTheyAreImportedInto()
        {
            // Two commissions as the screen shows them. Only department 1 has a name in the lookup
            // below; department 2 has none.
            List<PriceBookCommission> shown = new List<PriceBookCommission>
            {
                new PriceBookCommission { ProductID = 5, ProductCode = "T5", ProductName = "Tariff five", ProductDepartmentID = 1, CommissionValue = 20m },
                new PriceBookCommission { ProductID = 6, ProductCode = "T6", ProductName = "Tariff six", ProductDepartmentID = 2, CommissionValue = 0.5m }
            };
            List<Calritro.View.Common.wsUtilityAPI.ReferenceData> departments = new List<Calritro.View.Common.wsUtilityAPI.ReferenceData>
            {
                new Calritro.View.Common.wsUtilityAPI.ReferenceData { ID = 1, Name = "Tariffs" }
            };
            ImportExportExcel excel = new ImportExportExcel();

            // Export and import round-trip through the same file. The export gets the list, the
            // department names, null, 4, three texts and an effective date; the import is given
            // owner 9.
            excel.ExportProductCommissionTemplate(file, shown, departments, null, 4, "Spring", "Retail", new DateTime(2026, 3, 1), "Net");
            // The import stamps each commission with the owner passed in (9), and the effective
            // date comes back from the exported file, since the import is given none.
            List<PriceBookCommission> read = excel.ImportPriceBookCommission(file, 9, false);

            Assert.Equal(new[] { 5, 6 }, read.Select(c => c.ProductID));
            Assert.Equal(new[] { 20m, 0.5m }, read.Select(c => c.CommissionValue));
            Assert.All(read, c => Assert.Equal(9, c.OwnerID));
            Assert.All(read, c => Assert.Equal(new DateTime(2026, 3, 1), c.EffectiveDate));
            using (XLWorkbook book = new XLWorkbook(file))
                Assert.Equal("Tariffs", book.Worksheet("Product Commission").Cell(2, 4).GetString());
        }
    }
}
