/*
 * Wraps the stock web service's import calls for manufacturers, product departments, product
 * categories and products. Each import sends the caller's list as an array, together with an
 * import file ID and credentials taken from the session, and returns the service's per-row error
 * list. It throws the service's message when the batch is flagged as an error or comes back
 * without a list. The constructor sets the stock API service URL, so an instance must exist before
 * any import runs. Products travel as one compressed pipe-delimited text, and the Save methods
 * pass file ID 0 and convert generic errors into screen-specific error types.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Calritro.View.Common;
using Calritro.View.Common.wsStockAPI;
using Calritro.View.Model.PriceBook;

namespace Calritro.View.Model.Import
{
    public class ProductImportModel
    {

        /// <summary>
        /// Built from cSession on first read and then cached for the life of this instance, so
        /// later session changes are not seen. Assigning null through the setter makes the next
        /// read rebuild the credentials from the session.
        /// </summary>
        private Authentication Auth_wsStockAPI
        {
            get
            {
                if (auth_wsStockAPI == null)
                {
                    auth_wsStockAPI = new Authentication
                    {
                        DealerCode = cSession.DealerCode,
                        Password = cSession.Password,
                        UserName = cSession.UserName
                    };
                }
                return auth_wsStockAPI;
            }
            set { auth_wsStockAPI = value; }
        }
        private Authentication auth_wsStockAPI = null;

        public ProductImportModel()
        {
            try
            {
                
                // Runs before any import so that calls through the shared service client reach the
                // stock API; the catch only rethrows.
                Common.Common.SetAPIServiceURL(APIServices.StockAPI);
            }
            catch (Exception error)
            {
                throw error;
            }
        }
        public List<ErrorResult> ManufacturerImport(List<Manufacturer> pManufacturerList, int pImportFileID)
        {
            try
            {
                // ToArray throws on a null list before any service call is made. The whole list
                // goes in a single request, and the returned list holds the rows the service
                // refused.
                BusinessObjectOutOfErrorResult oErrorResultBatch = Common.Common.oWsStockAPI.ManufacturerImport(pManufacturerList.ToArray(), pImportFileID, Auth_wsStockAPI);

                // Success needs both IsError false and a non-null list. An error flag or a missing
                // list both fall through to the throw below, carrying whatever ErrorMessage the
                // batch holds.
                if (!oErrorResultBatch.IsError)
                {
                    if (oErrorResultBatch.BusinessObjectList != null)
                        return oErrorResultBatch.BusinessObjectList.ToList();
                }
                throw new Exception(oErrorResultBatch.ErrorMessage);
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        public List<ErrorResult> ProductDepartmentImport(List<ProductDepartment> pProductDepartmentList, int pImportFileID)
        {
            try
            {
                // Same request and result handling as ManufacturerImport, applied to departments.
                BusinessObjectOutOfErrorResult oErrorResultBatch = Common.Common.oWsStockAPI.ProductDepartmentImport(pProductDepartmentList.ToArray(), pImportFileID, Auth_wsStockAPI);

                if (!oErrorResultBatch.IsError)
                {
                    if (oErrorResultBatch.BusinessObjectList != null)
                        return oErrorResultBatch.BusinessObjectList.ToList();
                }
                throw new Exception(oErrorResultBatch.ErrorMessage);
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        public List<ErrorResult> ProductCategoryImport(List<ProductCategory> pProductCategoryList, int pImportFileID)
        {
            try
            {
                // Same request and result handling as ManufacturerImport, applied to categories.
                BusinessObjectOutOfErrorResult oErrorResultBatch = Common.Common.oWsStockAPI.ProductCategoryImport(pProductCategoryList.ToArray(), pImportFileID, Auth_wsStockAPI);

                if (!oErrorResultBatch.IsError)
                {
                    if (oErrorResultBatch.BusinessObjectList != null)
                        return oErrorResultBatch.BusinessObjectList.ToList();
                }
                throw new Exception(oErrorResultBatch.ErrorMessage);
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        public List<ErrorResult> ProductImport(List<ProductTemplate> pProductList, int pImportFileID)
        {
            try
            {
                // Uncompressed product path: the objects go as an array. SaveProducts uses the
                // compressed path instead.
                BusinessObjectOutOfErrorResult oErrorResultBatch = Common.Common.oWsStockAPI.ProductImport(pProductList.ToArray(), pImportFileID, Auth_wsStockAPI);

                if (!oErrorResultBatch.IsError)
                {
                    if (oErrorResultBatch.BusinessObjectList != null)
                        return oErrorResultBatch.BusinessObjectList.ToList();
                }
                throw new Exception(oErrorResultBatch.ErrorMessage);
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        public List<ErrorResult> ProductImportWithCompression(List<ProductTemplate> pProductList, int pImportFileID)
        {
            try
            {
                // The flag lives on the shared client, so it is switched on only for this call.
                // The finally block resets it whether the call returns or throws.
                Common.Common.oWsStockAPI.EnableDecompression = true;
                StringBuilder generatedString = new StringBuilder();
                string containerString = string.Empty;
                ConcurrentBag<string> stringBag = new ConcurrentBag<string>();
                // Each product becomes one line of 49 pipe-separated fields ending in a newline.
                // Lines are built in parallel, so their order in the final text does not follow
                // the input list.
                Parallel.ForEach(pProductList, pc =>
                    {
                        // A missing related object is written as 0 in its ID field and as an empty
                        // string in the name fields at the end. Append writes booleans as True or
                        // False, and numbers and the dd MMM yyyy date are formatted with the
                        // current culture. The field order here must match what the service
                        // expects when it splits each line.
                        string productGeneratedString = new StringBuilder().Append(pc.ObjectID).Append("|")
                            .Append(pc.ProductCode).Append("|")
                            .Append(pc.ProductName).Append("|")
                            .Append(pc.ProductDescription).Append("|")
                            .Append(pc.Barcodes).Append("|")
                            .Append(pc.SalesAccountCodeName).Append("|")
                            .Append(pc.CostAccountCodeName).Append("|")
                            .Append(pc.ProductCategory == null ? 0 : pc.ProductCategory.ID).Append("|")
                            .Append(pc.ProductClass == null ? 0 : pc.ProductClass.ID).Append("|")
                            .Append(pc.HandsetOption).Append("|")
                            .Append(pc.IsActive).Append("|")
                            .Append(pc.IsSharerTariff).Append("|")
                            .Append(pc.Manufacturer == null ? 0 : pc.Manufacturer.ID).Append("|")
                            .Append(pc.Make).Append("|")
                            .Append(pc.Model).Append("|")
                            .Append(pc.ReplenishingFormula == null ? 0 : pc.ReplenishingFormula.ID).Append("|")
                            .Append(pc.ExcludeFromForecast).Append("|")
                            .Append(pc.ExcludeFromKeyIndicator).Append("|")
                            .Append(pc.ReorderQuantity).Append("|")
                            .Append(pc.MinimumQuantity).Append("|")
                            .Append(pc.MaximumQuantity).Append("|")
                            .Append(pc.MonthlyCharge).Append("|")
                            .Append(pc.AssessmentCode).Append("|")
                            .Append(pc.AssessmentRating).Append("|")
                            .Append(pc.TariffProfitability == null ? 0 : pc.TariffProfitability.ID).Append("|")
                            .Append(pc.BonusBand == null ? 0 : pc.BonusBand.ID).Append("|")
                            .Append(pc.IsOwnProduct).Append("|")
                            .Append(pc.CreatedUserID).Append("|")
                            .Append(pc.SellingPrice).Append("|")
                            .Append(pc.DefaultSupplierProductCode).Append("|")
                            .Append(pc.DefaultSupplier == null ? 0 : pc.DefaultSupplier.ObjectID).Append("|")
                            .Append(pc.DefaultProductSupplierPurchasePrice).Append("|")
                            .Append(pc.AdditionalSupplierProductCodes).Append("|")
                            .Append(pc.AdditionalProductSuppliers).Append("|")
                            .Append(pc.IsActiveAdditionalProductSupplier1).Append("|")
                            .Append(pc.ProductSupplierPurchasePrice1).Append("|")
                            .Append(pc.IsActiveAdditionalProductSupplier2).Append("|")
                            .Append(pc.ProductSupplierPurchasePrice2).Append("|")
                            .Append(pc.IsActiveAdditionalProductSupplier3).Append("|")
                            .Append(pc.ProductSupplierPurchasePrice3).Append("|")
                            .Append(pc.IsActiveAdditionalProductSupplier4).Append("|")
                            .Append(pc.ProductSupplierPurchasePrice4).Append("|")
                            .Append(pc.SiteID).Append("|")
                            .Append(pc.EffectiveDate.ToString("dd MMM yyyy")).Append("|")
                            .Append(pc.CountryID).Append("|")
                            .Append(pc.IsImportProductFinancialDetails).Append("|")
                            .Append(pc.DefaultSupplier == null ? "" : pc.DefaultSupplier.SupplierName).Append("|")
                            .Append(pc.Manufacturer == null ? "" : pc.Manufacturer.Name).Append("|")
                            .Append(pc.ProductCategory == null ? "" : pc.ProductCategory.Name)
                            .Append(Environment.NewLine)
                            .ToString();


                        // A ConcurrentBag is used because several threads add lines at once.
                        stringBag.Add(productGeneratedString);

                    }
                );
                // Draining the bag joins all lines in no set order. An empty product list leaves
                // the text empty.
                while (stringBag.TryTake(out containerString))
                    generatedString.Append(containerString);
                // The joined text is compressed by PriceBookModel.Compress and sent with the file
                // ID and cached credentials. The reply is handled like the other imports.
                BusinessObjectOutOfErrorResult oErrorResultBatch = Common.Common.oWsStockAPI.ProductImportWithCompression(
                    (pProductList == null ? null : PriceBookModel.Compress(generatedString.ToString())),
                    pImportFileID, Auth_wsStockAPI);
                if (!oErrorResultBatch.IsError)
                {
                    if (oErrorResultBatch.BusinessObjectList != null)
                        return oErrorResultBatch.BusinessObjectList.ToList();
                }
                throw new Exception(oErrorResultBatch.ErrorMessage);
            }
            catch (Exception error)
            {
                throw error;
            }
            finally
            {
                // Restores the stock client's flag to the general client's setting, whatever the
                // import outcome.
                Common.Common.oWsStockAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        /// <summary>
        /// The product import screen's saves: each sends its rows through the matching import
        /// service call and hands back one error per row the service refused, of the screen's own
        /// error type (the row counts of the import tasks subtract them).
        /// </summary>
        public List<ManufactureError> SaveManufacturers(IEnumerable<Manufacturer> pManufacturerList)
        {
            // File ID 0 is sent for every save made from this screen.
            return ErrorsOf<ManufactureError>(ManufacturerImport(pManufacturerList.ToList(), 0));
        }

        public List<ProductDepartmentError> SaveProductDepartments(IEnumerable<ProductDepartment> pProductDepartmentList)
        {
            // Departments follow the same save path, with file ID 0 and conversion to the screen's
            // error type.
            return ErrorsOf<ProductDepartmentError>(ProductDepartmentImport(pProductDepartmentList.ToList(), 0));
        }

        public List<ProductCategoryError> SaveProductCategories(IEnumerable<ProductCategory> pProductCategoryList)
        {
            // Categories follow the same save path, with file ID 0 and conversion to the screen's
            // error type.
            return ErrorsOf<ProductCategoryError>(ProductCategoryImport(pProductCategoryList.ToList(), 0));
        }

        /// <summary>
        /// Products go compressed; each carries whether its financial details are imported too.
        /// </summary>
        public List<ProductError> SaveProducts(IEnumerable<ProductTemplate> pProductList, bool pIsImportProductFinancialDetails)
        {
            // Copying into a new list lets the method set the flag and pass a List to the import
            // without enumerating the caller's sequence twice.
            List<ProductTemplate> products = pProductList.ToList();
            // Every product gets the same flag, which travels as the 46th field of its line.
            products.ForEach(fe => fe.IsImportProductFinancialDetails = pIsImportProductFinancialDetails);
            // Goes through the compressed import, unlike the department and category saves.
            return ErrorsOf<ProductError>(ProductImportWithCompression(products, 0));
        }

        private static List<T> ErrorsOf<T>(List<ErrorResult> pErrors) where T : ErrorResult, new()
        {
            // An error whose runtime type is already T is returned unchanged. Any other error
            // becomes a new T with only Name and ErrorMessage copied. For example, a plain
            // ErrorResult with Name "A1" and message "Duplicate" yields a ProductError holding
            // just those two values. Order and count match the input, and an empty list gives an
            // empty list.
            return pErrors.Select(e => e as T ?? new T { Name = e.Name, ErrorMessage = e.ErrorMessage }).ToList();
        }
    }
}
