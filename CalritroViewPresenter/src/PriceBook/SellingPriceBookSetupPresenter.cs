/*
 * Coordinates a selling-price-book setup screen with a SellingPriceBookModel: each public On*
 * method wraps a private worker that reads its inputs from the view and writes results, lookups
 * and messages back onto it. Loading fetches a book with its structure rows, puts it on the view,
 * keeps a header snapshot in SearchedCredentials and rebuilds the filter dropdowns from the rows
 * in use. Saving copies the view's fields into the view's PriceBook and packs rows into compressed
 * pipe-delimited text, then validates, may ask to confirm, and calls the model. OnFormLoad has to
 * run first, because the filter builders and export read the full lookup lists that BindLookups
 * stores on the view.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Calritro.View.PriceBook;
using Calritro.View.Model.PriceBook;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using wsPriceBookAPI = Calritro.View.Common.wsPriceBookAPI;
using UtilityLookupTypeList = Calritro.Enumerators.ReferenceTypes;
using FormIDList = Calritro.View.PriceBook.ImportExportTemplateEnum;

namespace Calritro.View.Presenter.PriceBook
{
    /// <summary>
    /// Keeps only the view and model references; all working data, including the loaded PriceBook
    /// and its rows, lives on the view, so every method reads and writes the view's current state.
    /// </summary>
    public class SellingPriceBookSetupPresenter
    {
        #region Local Variable Declarations
        //Id of Selling price book type.
        private const int SELLING_PRICE_BOOK_TYPE = 2;
        //Object declaration of view and model interfaces
        private ISellingPriceBookSetupView priceBookSetUpView = null;
        /// <summary>
        /// Created once per presenter in the constructor and reused for every lookup, select, save,
        /// delete and template call.
        /// </summary>
        private SellingPriceBookModel priceBookModel = null;
        #endregion
        #region Constructor
        /// <summary>
        /// Selling price book setup constructor
        /// </summary>
        /// <param name="pPriceBookSetUpView">Selling price book setup view object</param>
        public SellingPriceBookSetupPresenter(ISellingPriceBookSetupView pPriceBookSetUpView)
        {
            // Model Initialization
            priceBookModel = new SellingPriceBookModel();
            // View Initialization
            priceBookSetUpView = pPriceBookSetUpView;
        }
        #endregion
        #region Private Methods
        /// <summary>
        /// Method to export
        /// </summary>
        /// <returns>True or False</returns>
        private Boolean Export()
        {
            try
            {
                // An empty path means nothing was chosen; with no path or no loaded book the
                // method returns false without a message, so OnExport reports only its generic
                // failure.
                string exportFilePath = priceBookSetUpView.ExportFileName;
                ImportExportExcel excelObj = new ImportExportExcel();
                if (!exportFilePath.Equals(string.Empty) && priceBookSetUpView.PriceBook != null)
                {
                    // The template is fetched by the ExportSellingPriceBook form ID; a null result
                    // means no template is stored for that form.
                    byte[] templateBytes = priceBookModel.ImportExportTemplateSelect((int)FormIDList.ExportSellingPriceBook);
                    if (templateBytes != null)
                    {
                        // Writes the template bytes to the chosen path before the next call fills
                        // the same path with rows, lookup lists and header values.
                        excelObj.GetExcelFromByteArray(exportFilePath, templateBytes);
                        // The full lookup lists go in, not the trimmed filter lists, so
                        // BindLookups must have run for these arguments to hold data.
                        excelObj.ExportSellingPriceBookProductsTemplate(exportFilePath,
                            priceBookSetUpView.SellingPriceBookStructureList,
                            priceBookSetUpView.ProductDepartmentLookUpList,
                            priceBookSetUpView.ProductCategoryLookUpList,
                            priceBookSetUpView.ProductSupplierLookUpList,
                            priceBookSetUpView.PriceBook.ObjectID,
                            priceBookSetUpView.PriceBookName,
                            priceBookSetUpView.PriceBookCategoryName,
                            priceBookSetUpView.EffectiveDate);
                        return true;
                    }
                    else
                    {
                        // The caller then also shows "Failed to Export", because this path still
                        // returns false.
                        priceBookSetUpView.ErrorMessage = mCommon.TranslateText("Template not found");
                    }
                }
                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to bind lookups
        /// </summary>
        private void BindLookups()
        {
            try
            {
                // A single call fetches every reference value; the steps below split it by
                // DataType into four lists.
                List<ReferenceData> lkUpList = priceBookModel.SetupViewLookUpList();
                // Look up values for price book type
                List<Common.wsUtilityAPI.ReferenceData> lkUpListData = null;
                // Where followed by ToList gives an empty list for a type with no data, so that
                // type ends up holding just the placeholder.
                lkUpListData = lkUpList.Where(p => p.DataType == (int)UtilityLookupTypeList.PriceBookCategory).ToList();
                if (lkUpListData == null)
                    lkUpListData = new List<Common.wsUtilityAPI.ReferenceData>();
                // ID 0 is the "no selection" value that ValidateSave rejects for the category and
                // SearchWithinResults treats as "no filter".
                lkUpListData.Insert(0, new Common.wsUtilityAPI.ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)UtilityLookupTypeList.PriceBookCategory
                });
                // Categories are sorted by name, so the placeholder lands wherever its translated
                // text sorts among the real names and is not pinned to the top.
                priceBookSetUpView.PriceBookCategoryList = lkUpListData.OrderBy(s => s.Name).ToList();
                // Look up values for Product Department
                lkUpListData = lkUpList.Where(p => p.DataType == (int)UtilityLookupTypeList.ProductDepartment).ToList();
                if (lkUpListData == null)
                    lkUpListData = new List<Common.wsUtilityAPI.ReferenceData>();
                lkUpListData.Insert(0, new Common.wsUtilityAPI.ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)UtilityLookupTypeList.ProductDepartment
                });
                // At first the filter dropdown offers only the placeholder;
                // LoadSearchWithinFilters later replaces it with the departments the loaded rows
                // use. The full list, ordered by ID, keeps 0 ahead of positive IDs and feeds
                // filter building and export.
                priceBookSetUpView.ProductDepartmentViewList = lkUpListData.FindAll(s => s.ID == 0);
                priceBookSetUpView.ProductDepartmentLookUpList = lkUpListData.OrderBy(s => s.ID).ToList();
                // Look up values for Product Category
                lkUpListData = lkUpList.Where(p => p.DataType == (int)UtilityLookupTypeList.ProductCategory).ToList();
                if (lkUpListData == null)
                    lkUpListData = new List<Common.wsUtilityAPI.ReferenceData>();
                lkUpListData.Insert(0, new Common.wsUtilityAPI.ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)UtilityLookupTypeList.ProductCategory
                });
                // Same split as departments: the view list starts as just the placeholder and the
                // full list is kept in ID order for lookups and export.
                priceBookSetUpView.ProductCategoryViewList = lkUpListData.FindAll(s => s.ID == 0);
                priceBookSetUpView.ProductCategoryLookUpList = lkUpListData.OrderBy(s => s.ID).ToList();
                // Look up values for Product Supplier
                lkUpListData = lkUpList.Where(p => p.DataType == (int)UtilityLookupTypeList.Supplier).ToList();
                if (lkUpListData == null)
                    lkUpListData = new List<Common.wsUtilityAPI.ReferenceData>();
                lkUpListData.Insert(0, new Common.wsUtilityAPI.ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = (int)UtilityLookupTypeList.Supplier
                });
                // Suppliers follow the same pattern; SearchWithinResults matches these IDs against
                // each row's ProductDefaultSupplierID.
                priceBookSetUpView.ProductSupplierViewList = lkUpListData.FindAll(s => s.ID == 0);
                priceBookSetUpView.ProductSupplierLookUpList = lkUpListData.OrderBy(s => s.ID).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to delete price book
        /// </summary>
        /// <returns>True or False</returns>
        private Boolean DeletePriceBook()
        {
            try
            {
                // Sends a stub carrying only the ID, the selling type and the Delete state, and
                // the returned object is ignored. The method needs a loaded PriceBook on the view
                // and returns true unless the model throws.
                wsPriceBookAPI.PriceBook priceBook = priceBookModel.PriceBookSave(new wsPriceBookAPI.PriceBook()
                {
                    ObjectID = priceBookSetUpView.PriceBook.ObjectID,
                    PriceBookTypeID = SELLING_PRICE_BOOK_TYPE,
                    ObjectState = wsPriceBookAPI.ObjectState.Delete
                });
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to validate save
        /// </summary>
        /// <returns>True or False</returns>
        private Boolean ValidateSave()
        {
            try
            {
                // The name is checked before the category, so at most one validation message is
                // shown; a name of only spaces counts as blank.
                if (priceBookSetUpView.PriceBookName.Trim() == string.Empty)
                {
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Please enter price book name");
                    return false;
                }
                // 0 is the "<<Not Set>>" placeholder added by BindLookups.
                if (priceBookSetUpView.PriceBookCategoryID == 0)
                {
                    priceBookSetUpView.ValidationMessage = mCommon.TranslateText("Please select price book category");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to get product department list
        /// </summary>
        /// <returns>Product List</returns>
        private List<ReferenceData> ProductDepartmentList()
        {
            try
            {
                // Builds a department filter from only the departments that the loaded rows
                // reference.
                List<ReferenceData> pdl = new List<ReferenceData>();
                if (priceBookSetUpView.SellingPriceBookStructureList != null)
                {
                    // Distinct removes repeated IDs before lookup. For example, rows with
                    // departments 5, 5, 0 and 9, where 9 is not in the lookup list, give {5, 0,
                    // 9}; only 5 survives the check below, and the result is [<<Not Set>>,
                    // department 5].
                    List<int> ids = priceBookSetUpView.SellingPriceBookStructureList.Select(s => s.ProductDepartmentID).Distinct().ToList();
                    ids.ForEach(f =>
                    {
                        // Needs ProductDepartmentLookUpList to be set, which BindLookups does; IDs
                        // that are missing, or that are 0 or less, are skipped.
                        ReferenceData ob = priceBookSetUpView.ProductDepartmentLookUpList.Find(s => s.ID == f);
                        if (ob != null && ob.ID > 0)
                            pdl.Add(ob);
                    });
                }
                // Sorting by name happens before the placeholder goes in at index 0, so here it is
                // always first, unlike the category list in BindLookups.
                List<ReferenceData> tempList = pdl.OrderBy(ob => ob.Name).ToList();
                tempList.Insert(0, new ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = 0
                });
                return tempList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to get product category list
        /// </summary>
        /// <returns>Product List</returns>
        private List<ReferenceData> ProductCategoryList()
        {
            try
            {
                // Same method as the department filter, keyed on each row's ProductCategoryID and
                // resolved against ProductCategoryLookUpList.
                List<ReferenceData> pdl = new List<ReferenceData>();
                if (priceBookSetUpView.SellingPriceBookStructureList != null)
                {
                    List<int> ids = priceBookSetUpView.SellingPriceBookStructureList.Select(s => s.ProductCategoryID).Distinct().ToList();
                    ids.ForEach(f =>
                    {
                        ReferenceData ob = priceBookSetUpView.ProductCategoryLookUpList.Find(s => s.ID == f);
                        if (ob != null && ob.ID > 0)
                            pdl.Add(ob);
                    });
                }
                // The placeholder is added after sorting so it stays first; with no rows the list
                // holds only the placeholder.
                List<ReferenceData> tempList = pdl.OrderBy(ob => ob.Name).ToList();
                tempList.Insert(0, new ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = 0
                });
                return tempList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to get product Supplier list
        /// </summary>
        /// <returns>Product List</returns>
        private List<ReferenceData> ProductSupplierList()
        {
            try
            {
                // Same method keyed on ProductDefaultSupplierID, the field SearchWithinResults
                // also filters on.
                List<ReferenceData> pdl = new List<ReferenceData>();
                if (priceBookSetUpView.SellingPriceBookStructureList != null)
                {
                    List<int> ids = priceBookSetUpView.SellingPriceBookStructureList.Select(s => s.ProductDefaultSupplierID).Distinct().ToList();
                    ids.ForEach(f =>
                    {
                        ReferenceData ob = priceBookSetUpView.ProductSupplierLookUpList.Find(s => s.ID == f);
                        if (ob != null && ob.ID > 0)
                            pdl.Add(ob);
                    });
                }
                // Name order for real suppliers, placeholder always first.
                List<ReferenceData> tempList = pdl.OrderBy(ob => ob.Name).ToList();
                tempList.Insert(0, new ReferenceData()
                {
                    ID = 0,
                    Name = mCommon.TranslateText("<<Not Set>>"),
                    DataType = 0
                });
                return tempList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to set save data
        /// </summary>
        /// <param name="bWithPublish">True or False</param>
        /// <param name="IsCopy">True or False</param>
        private void SetSaveData(bool bWithPublish, bool IsCopy = false)
        {
            try
            {
                // With no loaded book a new PriceBook is made; its ObjectID is 0, so the check at
                // the end marks it for insert.
                if (priceBookSetUpView.PriceBook == null)
                {
                    priceBookSetUpView.PriceBook = new wsPriceBookAPI.PriceBook();
                }
                priceBookSetUpView.PriceBook.PriceBookName = priceBookSetUpView.PriceBookName;
                priceBookSetUpView.PriceBook.PriceBookCategoryID = priceBookSetUpView.PriceBookCategoryID;
                priceBookSetUpView.PriceBook.EffectiveDate = priceBookSetUpView.EffectiveDate;
                priceBookSetUpView.PriceBook.IsActive = priceBookSetUpView.IsActive;
                // The type is always forced to selling, whatever the loaded book held.
                priceBookSetUpView.PriceBook.PriceBookTypeID = SELLING_PRICE_BOOK_TYPE;
                // Publishing forces IsPublished to true; otherwise the book takes the view's
                // current flag.
                if (bWithPublish)
                {
                    priceBookSetUpView.PriceBook.IsPublished = true;
                }
                else
                {
                    priceBookSetUpView.PriceBook.IsPublished = priceBookSetUpView.IsPublished;
                }
                // A copy sends every row so the new book receives the full set; a normal save
                // sends only the rows the view reports as changed.
                List<wsPriceBookAPI.SellingPriceBookStructure> pblst = IsCopy == true ? priceBookSetUpView.SellingPriceBookStructureList : priceBookSetUpView.ChangedPriceBookStructureList;
                if (pblst != null && pblst.Count > 0)
                    pblst = pblst.FindAll(fa => fa.OwnerTypeID != -1);
                // The structure collection is cleared, so rows reach the model only through the
                // compressed byte payload set below.
                priceBookSetUpView.PriceBook.SellingPriceBookStructures = null;
                if (pblst != null && pblst.Count > 0)
                {
                    StringBuilder sb = new StringBuilder();
                    string strLine = string.Empty;
                    System.Collections.Concurrent.ConcurrentBag<string> StringBag = new System.Collections.Concurrent.ConcurrentBag<string>();
                    // Each row becomes one line of six pipe-separated fields. For example, product
                    // 12, owner 3, price 4.5, user 7, state Update and ID 40 give
                    // "12|3|4.5|7|Update|40"; the enum adds its name. Parallel threads fill the
                    // bag in no set order, so line order in the text is arbitrary.
                    System.Threading.Tasks.Parallel.ForEach(pblst, pc =>
                    {
                        String strPBS = pc.ProductID + "|" + pc.OwnerID + "|" + pc.ProductSellingPrice + "|" + pc.CreatedUserID + "|" + pc.ObjectState + "|" + pc.ObjectID + Environment.NewLine;
                        StringBag.Add(strPBS);
                    });
                    // Takes every line out of the bag into one string; each line already ends with
                    // a newline, so they can be joined directly.
                    while (StringBag.TryTake(out strLine))
                        sb.Append(strLine);
                    priceBookSetUpView.PriceBook.SellingPriceBookStructureByte = SellingPriceBookModel.Compress(sb.ToString());
                }
                else
                {
                    // With nothing to send the payload is null instead of empty compressed text.
                    priceBookSetUpView.PriceBook.SellingPriceBookStructureByte = null;
                }
                // ObjectID 0 means a new book, including a copy after LoadPriceBook cleared its
                // ID, so it is sent as Insert with the creator set; any other ID is sent as Update
                // with the last updater set.
                if (priceBookSetUpView.PriceBook.ObjectID == 0)
                {
                    priceBookSetUpView.PriceBook.ObjectState = wsPriceBookAPI.ObjectState.Insert;
                    priceBookSetUpView.PriceBook.CreatedUserID = cSession.LogedInEmployeeID;
                }
                else
                {
                    priceBookSetUpView.PriceBook.ObjectState = wsPriceBookAPI.ObjectState.Update;
                    priceBookSetUpView.PriceBook.LastUpdatedUserID = cSession.LogedInEmployeeID;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to save
        /// </summary>
        /// <returns>True or False</returns>
        private Boolean Save()
        {
            try
            {
                // Sends the PriceBook prepared by SetSaveData.
                wsPriceBookAPI.PriceBook priceBook = priceBookModel.PriceBookSave(priceBookSetUpView.PriceBook);
                // Writing the returned ID back makes the next save of this book an Update instead
                // of a second Insert.
                if (priceBook != null)
                    priceBookSetUpView.PriceBook.ObjectID = priceBook.ObjectID;
                // True is returned whenever the model does not throw, even if it returned null.
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to load price book
        /// </summary>
        /// <param name="bIsCopy">True for Copy or False for retain existing header details</param>
        private void LoadPriceBook(bool bIsCopy, bool bIsLoadDefaultPrice = false)
        {
            try
            {
                // Does nothing when no book is selected or its ID is 0, so the view keeps what it
                // shows.
                if (priceBookSetUpView.PriceBook != null && priceBookSetUpView.PriceBook.ObjectID != 0)
                {
                    wsPriceBookAPI.PriceBookSelectParam selectPricebook = new wsPriceBookAPI.PriceBookSelectParam()
                    {
                        PriceBookID = priceBookSetUpView.PriceBook.ObjectID,
                        IsWithSellingPriceStructure = true,
                        PriceBookTypeID = SELLING_PRICE_BOOK_TYPE,
                        IsExisting = true,
                        IsDefaultSelect = bIsLoadDefaultPrice
                    };
                    // IsWithSellingPriceStructure asks for the rows with the header;
                    // IsDefaultSelect passes on the caller's default-price choice.
                    wsPriceBookAPI.PriceBook priceBook = priceBookModel.PriceBookSelect(selectPricebook);
                    if (priceBook != null)
                    {
                        // The fetched book replaces the view's book before the copy branch changes
                        // its IDs.
                        priceBookSetUpView.PriceBook = priceBook;
                        if (bIsCopy)
                        {
                            // Each row gets ObjectID 0 so that, when saved under the copy, it goes
                            // in as a new row.
                            List<wsPriceBookAPI.SellingPriceBookStructure> sbpLst = priceBook.SellingPriceBookStructures != null ? priceBook.SellingPriceBookStructures.ToList() : null;
                            if (sbpLst != null && sbpLst.Count > 0)
                            {
                                sbpLst.ForEach(fe =>
                                {
                                    fe.ObjectID = 0;
                                });
                            }
                            // A zero header ID makes the next save an Insert, which turns the
                            // loaded book into a new one.
                            priceBookSetUpView.PriceBook.ObjectID = 0;
                            // A copy keeps the name, date and category already on the view and
                            // starts active and unpublished.
                            priceBookSetUpView.IsActive = true;
                            priceBookSetUpView.IsPublished = false;
                        }
                        else
                        {
                            // Without copying, the view's header fields take the loaded values.
                            priceBookSetUpView.PriceBookName = priceBook.PriceBookName;
                            priceBookSetUpView.EffectiveDate = priceBook.EffectiveDate;
                            priceBookSetUpView.IsActive = priceBook.IsActive;
                            priceBookSetUpView.IsPublished = priceBook.IsPublished;
                            priceBookSetUpView.PriceBookCategoryID = priceBook.PriceBookCategoryID;
                        }
                        // Baseline for IsPriceBookChanged's header check, taken from the view's
                        // values after the branch above, so for a copy it holds the retained name
                        // and date.
                        priceBookSetUpView.SearchedCredentials = new wsPriceBookAPI.PriceBook()
                        {
                            EffectiveDate = priceBookSetUpView.EffectiveDate,
                            PriceBookName = priceBookSetUpView.PriceBookName,
                            IsActive = priceBookSetUpView.IsActive,
                            PriceBookCategoryID = priceBookSetUpView.PriceBookCategoryID
                        };
                        // Filters are rebuilt only when rows exist; with none, the list is cleared
                        // and the filter dropdowns keep their previous contents.
                        if (priceBook.SellingPriceBookStructures != null && priceBook.SellingPriceBookStructures.ToList().Count > 0)
                        {
                            priceBookSetUpView.SellingPriceBookStructureList = priceBook.SellingPriceBookStructures.ToList();
                            LoadSearchWithinFilters();
                        }
                        else
                        {
                            priceBookSetUpView.SellingPriceBookStructureList = null;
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
        /// Method to re load price book products
        /// </summary>
        private void ReLoadPriceBookProducts()
        {
            try
            {
                if (priceBookSetUpView.PriceBook != null && priceBookSetUpView.PriceBook.ObjectID != 0)
                {
                    // Fetches only the rows for the current book, leaving its header and the
                    // SearchedCredentials snapshot untouched.
                    wsPriceBookAPI.PriceBookSelectParam selectPricebook = new wsPriceBookAPI.PriceBookSelectParam()
                    {
                        PriceBookID = priceBookSetUpView.PriceBook.ObjectID,
                        IsExisting = true
                    };
                    // A null result clears the view's rows instead of keeping stale ones.
                    List<wsPriceBookAPI.SellingPriceBookStructure> resultList = priceBookModel.PriceBookProductList(selectPricebook);
                    if (resultList != null)
                    {
                        priceBookSetUpView.SellingPriceBookStructureList = resultList;
                    }
                    else
                    {
                        priceBookSetUpView.SellingPriceBookStructureList = null;
                    }
                }
                // Runs even when no book is loaded; the filters then hold only the placeholder,
                // because the structure list yields no IDs.
                LoadSearchWithinFilters();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to load search within filters
        /// </summary>
        private void LoadSearchWithinFilters()
        {
            try
            {
                // Each builder reads SellingPriceBookStructureList, so the rows must be set on the
                // view before this runs.
                priceBookSetUpView.ProductDepartmentViewList = ProductDepartmentList();
                priceBookSetUpView.ProductCategoryViewList = ProductCategoryList();
                priceBookSetUpView.ProductSupplierViewList = ProductSupplierList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to search within filters result
        /// </summary>
        private void SearchWithinResults()
        {
            try
            {
                // With no rows loaded the search does nothing and the current marks stay.
                if (priceBookSetUpView.SellingPriceBookStructureList != null)
                {
                    List<wsPriceBookAPI.SellingPriceBookStructure> transferFilter, resultList;
                    transferFilter = priceBookSetUpView.SellingPriceBookStructureList;
                    int pDepartment = priceBookSetUpView.SearchDepartmentID;
                    int pCategory = priceBookSetUpView.SearchProductCategoryID;
                    int pSupplier = priceBookSetUpView.SearchSupplierID;
                    // Every row is first marked Invalid, so any row that fails a filter below
                    // stays Invalid.
                    transferFilter.ForEach(fe => { fe.TypeID = (int)TypeList.Invalid; });
                    // Rows whose status is Inactive are always excluded, and a zero ID skips that
                    // filter. For example, department 4 with category and supplier at 0 marks
                    // every active department-4 row Valid and all other rows Invalid.
                    resultList = transferFilter.FindAll(fa => (fa.Status == null || fa.Status.ID != (int)ObjectStatus.Inactive) && (pDepartment == 0 || fa.ProductDepartmentID == pDepartment));
                    // Category and supplier filters only narrow a list that is already non-empty;
                    // an empty result leaves every row Invalid.
                    if (resultList != null && resultList.Count > 0)
                    {
                        resultList = resultList.FindAll(fa => (pCategory == 0 || fa.ProductCategoryID == pCategory));
                        if (resultList != null && resultList.Count > 0)
                        {
                            resultList = resultList.FindAll(fa => (pSupplier == 0 || fa.ProductDefaultSupplierID == pSupplier));
                        }
                    }
                    if (resultList != null && resultList.Count > 0)
                    {
                        resultList.ForEach(fe => { fe.TypeID = (int)TypeList.Valid; });
                    }
                    // The whole list goes back to the view with its marks; rows are flagged, not
                    // removed, so save and export still see every row.
                    priceBookSetUpView.SellingPriceBookStructureList = transferFilter;
                    return;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to Rest values
        /// </summary>
        private void ResetValues()
        {
            try
            {
                // The filter dropdowns are reset to only the "<<Not Set>>" entry.
                if (priceBookSetUpView.ProductDepartmentLookUpList != null && priceBookSetUpView.ProductDepartmentLookUpList.Count > 0)
                    priceBookSetUpView.ProductDepartmentViewList = priceBookSetUpView.ProductDepartmentLookUpList.FindAll(f => f.ID == 0);
                if (priceBookSetUpView.ProductCategoryLookUpList != null && priceBookSetUpView.ProductCategoryLookUpList.Count > 0)
                    priceBookSetUpView.ProductCategoryViewList = priceBookSetUpView.ProductCategoryLookUpList.FindAll(f => f.ID == 0);
                if (priceBookSetUpView.ProductSupplierLookUpList != null && priceBookSetUpView.ProductSupplierLookUpList.Count > 0)
                    priceBookSetUpView.ProductSupplierViewList = priceBookSetUpView.ProductSupplierLookUpList.FindAll(f => f.ID == 0);
                // Clearing the book makes the next save build a new PriceBook and insert it.
                priceBookSetUpView.PriceBook = null;
                priceBookSetUpView.SellingPriceBookStructureList = null;
                // The date is set to the first of the month after today; AddMonths carries
                // December over into January of the next year.
                priceBookSetUpView.EffectiveDate = (new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1)).AddMonths(1);
                // These values match the placeholders and the "no filter" zeros used by
                // ValidateSave and SearchWithinResults.
                priceBookSetUpView.PriceBookCategoryID = 0;
                priceBookSetUpView.PriceBookName = string.Empty;
                priceBookSetUpView.IsActive = true;
                priceBookSetUpView.IsPublished = false;
                priceBookSetUpView.SearchDepartmentID = 0;
                priceBookSetUpView.SearchProductCategoryID = 0;
                priceBookSetUpView.SearchSupplierID = 0;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Method to check if price book updated
        /// </summary>
        /// <param name="bCheckHeader">True or False</param>
        /// <param name="bCheckDetails">True or False</param>
        /// <returns>True or False</returns>
        private Boolean IsPriceBookChanged(bool bCheckHeader, bool bCheckDetails)
        {
            try
            {
                // Header changes are checked only when both the snapshot and a book exist, so an
                // unsaved new book never reports a header change.
                if (bCheckHeader)
                {
                    // check for header changes
                    if (priceBookSetUpView.SearchedCredentials != null && priceBookSetUpView.PriceBook != null)
                    {
                        if (priceBookSetUpView.SearchedCredentials.EffectiveDate != priceBookSetUpView.EffectiveDate)
                            return true;
                        // String.Equals compares ordinally, so a change of case or a trailing
                        // space counts as a change; IsPublished is not part of this check.
                        if (!priceBookSetUpView.SearchedCredentials.PriceBookName.Equals(priceBookSetUpView.PriceBookName))
                            return true;
                        if (priceBookSetUpView.SearchedCredentials.PriceBookCategoryID != priceBookSetUpView.PriceBookCategoryID)
                            return true;
                        if (priceBookSetUpView.SearchedCredentials.IsActive != priceBookSetUpView.IsActive)
                            return true;
                    }
                }
                if (bCheckDetails)
                {
                    // Any row in the view's changed list counts as a detail change; the rows are
                    // not compared value by value.
                    List<wsPriceBookAPI.SellingPriceBookStructure> spbs = priceBookSetUpView.ChangedPriceBookStructureList;
                    if (spbs != null && spbs.Count > 0)
                        return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #region Public methods
        /// <summary>
        /// On Form load method
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                // Fills the full lookup lists that filter building, reset and export depend on.
                BindLookups();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Reload price book products method
        /// </summary>
        public void OnReloadProducts()
        {
            try
            {
                // Refreshes only the rows and filters, for cases where the header on the view is
                // still current.
                ReLoadPriceBookProducts();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On Save method
        /// </summary>
        /// <param name="bWithPublish">True or False</param>
        /// <param name="IsCopy">True or False</param>
        /// <returns>True or False</returns>
        public Boolean OnSave(bool bWithPublish, bool IsCopy = false)
        {
            try
            {
                // The view's PriceBook is changed before validation, so those header values and
                // the payload stay on it even when validation then fails.
                SetSaveData(bWithPublish, IsCopy);
                if (ValidateSave())
                {
                    // Confirmation is asked only when publishing; a refusal returns false with no
                    // message.
                    if (bWithPublish && !priceBookSetUpView.Confirm(mCommon.TranslateText("Price book header details cannot be altered after publish. do you wish to continue?")))
                        return false;
                    if (Save())
                    {
                        // When the view sets IsIgnoreSaveConfirmations, messages are suppressed so
                        // a caller can save quietly.
                        if (!priceBookSetUpView.IsIgnoreSaveConfirmations)
                            priceBookSetUpView.ShowMessage = mCommon.TranslateText("Successfully Saved");
                        return true;
                    }
                    else
                    {
                        if (!priceBookSetUpView.IsIgnoreSaveConfirmations)
                            priceBookSetUpView.ErrorMessage = mCommon.TranslateText("Error While Saving");
                    }
                }
                return false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On Load method
        /// </summary>
        /// <param name="bIsCopy">True for copy / False for update</param>
        /// <param name="bIsLoadDefaultPrice">True to Select default price
        /// False to exclude selling price in data</param>
        public void OnLoad(bool bIsCopy, bool bIsLoadDefaultPrice = false)
        {
            try
            {
                // A copy load followed by OnSave saves the loaded book as a new one.
                LoadPriceBook(bIsCopy, bIsLoadDefaultPrice);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On search within filters result
        /// </summary>
        public void OnSearchWithinResults()
        {
            try
            {
                // Updates each row's TypeID mark using the view's three search IDs.
                SearchWithinResults();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On Reset
        /// </summary>
        public void OnReset()
        {
            try
            {
                // The dropdowns reset to the placeholder only when the full lookup lists are
                // present, which needs OnFormLoad to have run.
                ResetValues();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On check if price book changed
        /// </summary>
        /// <param name="bCheckHeader">True or False</param>
        /// <param name="bCheckDetails">True or False</param>
        /// <returns>True or False</returns>
        public Boolean CheckPriceBookChanged(bool bCheckHeader, bool bCheckDetails)
        {
            try
            {
                // Callers choose which parts to check, so header edits and row edits can be tested
                // separately.
                return IsPriceBookChanged(bCheckHeader, bCheckDetails);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On Export method
        /// </summary>
        public void OnExport()
        {
            try
            {
                // A missing template sets two messages in a row, the template error first and then
                // this export failure.
                if (Export())
                {
                    priceBookSetUpView.ShowMessage = mCommon.TranslateText("Successfully Exported");
                }
                else
                {
                    priceBookSetUpView.ErrorMessage = mCommon.TranslateText("Failed to Export");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// On delete method
        /// </summary>
        /// <returns>True or False</returns>
        public Boolean OnDeletePriceBook()
        {
            try
            {
                // Delete does not clear the view; a caller can call OnReset afterwards so the
                // deleted book is not saved again as an Update.
                return DeletePriceBook();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
