/*
 * Imports a product spreadsheet for the import screen. The chosen workbook is read into a product
 * template and rejected if it has too many products or duplicates. Manufacturers, departments,
 * categories and products are then saved in that order, each only when the user holds the matching
 * right and the sheet has rows for it. A task list with IDs 1 to 4 is built once and then updated
 * per step through UpdateTasksList, while SetProgress adds each step's share of the rows to the
 * progress bar. Rows returned as errors are marked back into the workbook, which the user may
 * open.
 */
using System;
using System.Diagnostics;
using System.Linq;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.IO;
using Calritro.View.Common;
using Calritro.View.Model.Utility;
using Calritro.View.UtilityView;
using System.Data.SqlClient;

using wsUtilityApi = Calritro.View.Common.wsUtilityAPI;
using wsStockApi= Calritro.View.Common.wsStockAPI;
using wsANDAPI = Calritro.View.Common.wsANDAPI;
using Calritro.View.Model.Import;

namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        // Start: Product File Import

        private void ImportProduct()
        {
            // Drives the whole import; every early return leaves the view showing the message that
            // caused it, and nothing is saved before the file log entry further down succeeds.
            try
            {
                // The window title is set first, so it shows even when the import stops early.
                importFileView.Title = mCommon.TranslateText("product file import");

                //check user rights
                bool bUserRight = false;
                // Each returned flag is kept as the right for one import step; the shared ref flag
                // is passed to all four calls but is not read afterwards in this method.
                bool bProductSetup = mCommon.CheckUserRight((int)MenuIDs.PRODUCT_SETUP,ref bUserRight, false);
                bool bDisplayManufacturerVal = mCommon.CheckUserRight((int)MenuIDs.PRODUCT_MANUFACTURER_SETUP,ref bUserRight, false);
                bool bDisplayProductCategory = mCommon.CheckUserRight((int)MenuIDs.MENU_PRODUCT_CATEGORY_SETUP,ref bUserRight, false);
                bool bDisplayProductDepartment = mCommon.CheckUserRight((int)MenuIDs.PRODUCT_DEPARTMENT_SETUP,ref bUserRight, false);

                //check the template exists in the directory
                bool bTempExists = false;
                // A missing template only sets a message; the method still goes on to read the
                // chosen file below.
                bTempExists = importFileModel.CheckTemplateExists();

                if (bTempExists == false)
                {
                    importFileView.ValidationMessage = mCommon.TranslateText("Template not found! Please contact calritro support");
                }

                // fileName is a field of this presenter; with no file chosen, the method ends
                // after the template check.
                if (fileName != string.Empty && fileName !=null)
                {
                    ImportExportExcel importXcel = new ImportExportExcel();

                    // Import Product 
                    wsStockApi.ProductTemplate importProductData = new wsStockApi.ProductTemplate();
                    // These values are set before the workbook is read because they are handed to
                    // ImportProduct, and the template it returns replaces this instance.
                    importProductData.EffectiveDate =importFileView.EffectiveDate;
                    importProductData.IsImportProductFinancialDetails = importFileView.ImportFinancialDetails;
                    importProductData.CountryID = cSession.LogedInCountryID;
                    importProductData.SiteID = cSession.LogedInSiteID;
                    importProductData = importXcel.ImportProduct(fileName, importProductData);

                    // A null result from the workbook reader ends the import without any message
                    // being set here.
                    if (importProductData != null)
                    {
                        string strDuplicateErrors = string.Empty;
                        string productImportError = string.Empty;
                        string strValidations = string.Empty;
                        // The row limit is checked before duplicates, so a file that breaks both
                        // rules reports only the row limit.
                        productImportError = ValidateForProductRowCount(importProductData);
                        if (productImportError != string.Empty)
                        {
                            importFileView.ValidationErrors = productImportError;
                            return;
                        }
                        // Duplicate rows stop the import before anything is logged or saved.
                        strDuplicateErrors = ValidateForProductImportDuplicates(importProductData);

                        if (strDuplicateErrors != string.Empty)
                        {
                            importFileView.ValidationErrors = strDuplicateErrors;
                            return;
                        }

                        // This notice is shown but does not stop the import; it is set on every
                        // run that passes the checks above, as long as its translated text is not
                        // empty.
                        strValidations = ProductCategoryNotUpdateValidate();
                        if (strValidations != string.Empty)
                        {
                            importFileView.ShowMessage = strValidations;
                        }
                        // The rights are copied onto the template because CreateProductImportTasks
                        // reads these flags to decide which tasks to show.
                        importProductData.DisplayManufacturer = bDisplayManufacturerVal;
                        importProductData.DisplayProductCategory = bDisplayProductCategory;
                        importProductData.DisplayProductDepartment = bDisplayProductDepartment;

                        // check records count has data and build the progress
                        int manufacturerRows = (bDisplayManufacturerVal == true && importProductData.ManufactureList != null)? importProductData.ManufactureList.Length:0;
                        // Each count is zero when the user lacks the right or the sheet has no
                        // list. For example, with 10 manufacturers and 30 products but no product
                        // right, productRows is 0 and totalRows is 10.
                        int productDepartmentRows = (bDisplayProductDepartment == true && importProductData.ProductDepartmentList != null) ? importProductData.ProductDepartmentList.Length : 0;
                        int productCategoryRows = (bDisplayProductCategory == true && importProductData.ProductCategoryList != null) ? importProductData.ProductCategoryList.Length : 0;
                        int productRows = (bProductSetup == true && importProductData.ProductList != null) ? importProductData.ProductList.Length : 0;
                        int totalRows = 0;
                        totalRows = manufacturerRows + productDepartmentRows + productCategoryRows + productRows;

                        // This stops when nothing is both present and permitted, so no task list
                        // or file log is created for an empty or fully unauthorized file.
                        if (totalRows == 0)
                        {
                            importFileView.ValidationMessage = mCommon.TranslateText("No data found to import");
                            return;
                        }
                        // The tasks are built with the same right-and-non-empty tests as the
                        // counts above, so when totalRows is above zero the list holds at least
                        // one task and element 0 exists.
                        List<ImportTasks> tasksList = CreateProductImportTasks(importProductData, bProductSetup);

                        // Update tasks

                        if (tasksList[0] != null) UpdateTasksList(tasksList[0].ID);
                        //Create file and save
                        wsUtilityApi.ImportFile saveImportFile = new wsUtilityApi.ImportFile();
                        // The file log is saved before any data, and the import only goes on when
                        // the first saved entry comes back with a positive ObjectID; otherwise the
                        // method ends silently.
                        saveImportFile.FileName = fileName;
                        saveImportFile.ImportTypeID = 1;
                        saveImportFile.CreatedUserID = cSession.LogedInEmployeeID;
                        saveImportFile.CreatedDate = DateTime.Now;
                        saveImportFile.ObjectState = wsUtilityApi.ObjectState.Added;
                        List<wsUtilityApi.ImportFile> savedList = importFileModel.SaveFileLog(saveImportFile);
                        if (savedList != null && savedList.Count > 0 && savedList[0] != null)
                        {
                            if (savedList[0].ObjectID > 0)
                            {
                                // These stay null for steps that do not run, and the check before
                                // offering the workbook treats null the same as an empty list.
                                List<wsStockApi.ManufactureError> manufacturerErrorList = null;
                                List<wsStockApi.ProductDepartmentError> productDepartmentErrorList = null;
                                List<wsStockApi.ProductCategoryError> productCategoryErrorList = null;
                                List<wsStockApi.ProductError> productErrorList = null;
                                // Create Product in Calritro
                                ProductImportModel productIMportModel = new ProductImportModel();
                                // update manufacturer dtl
                                if (manufacturerRows > 0)
                                {
                                    // The manufacturer step does not mark its own task as in
                                    // progress, because when it runs its task is always first in
                                    // the list and was already marked above.
                                    if (bDisplayManufacturerVal)
                                    {
                                        // Each save runs as a Task that is started and then waited
                                        // on, so the presenter blocks until it finishes and the
                                        // steps run strictly one after another. The lambda stores
                                        // the returned error list in the local variable. If the
                                        // save throws, Wait rethrows it wrapped in an
                                        // AggregateException.
                                        Task saveManufacturer = new Task(() => manufacturerErrorList = productIMportModel.SaveManufacturers(importProductData.ManufactureList));
                                        saveManufacturer.Start();
                                        saveManufacturer.Wait();
                                        // Adds this step's share of all rows as a whole percent.
                                        // For example, 10 of 60 rows gives 16.67, which rounds to
                                        // 17. Decimal Math.Round rounds halves to the even number,
                                        // so 12.5 becomes 12.
                                        SetProgress(int.Parse(Math.Round((decimal.Parse(manufacturerRows.ToString()) / decimal.Parse(totalRows.ToString()) * 100),0).ToString()));
                                        // Rows returned as errors are subtracted from the rows
                                        // sent, giving the count reported as imported.
                                        int importCount = manufacturerRows - manufacturerErrorList.Count;

                                        if (importCount > 0)
                                        {
                                            UpdateTasksList(1, string.Format("{0} {1}", importCount, mCommon.TranslateText("Manufactures Added/Updated Successfully")),true);
                                        }
                                        else
                                        {
                                            UpdateTasksList(1, mCommon.TranslateText("No Manufactures Imported"), false,true);
                                        }
                                    }
                                    else
                                    {
                                        importFileView.ValidationMessage = mCommon.TranslateText("You are not authorized to import Manufacturers");
                                    }
                                    
                                }

                                //  update product department dtl
                                if (productDepartmentRows > 0)
                                {
                                    if (bDisplayProductDepartment)
                                    {
                                        // Marks the department task as in progress before its save
                                        // begins.
                                        UpdateTasksList(2);
                                        Task saveProductDepartment = new Task(() => productDepartmentErrorList = productIMportModel.SaveProductDepartments(importProductData.ProductDepartmentList));
                                        saveProductDepartment.Start();
                                        saveProductDepartment.Wait();
                                        // Continuing the example of 10 manufacturers, 20
                                        // departments and 30 products, this adds 33, so the bar
                                        // reads 50 before the product step.
                                        SetProgress(int.Parse(Math.Round((decimal.Parse(productDepartmentRows.ToString()) / decimal.Parse(totalRows.ToString()) * 100),0).ToString()));
                                        int importCount = productDepartmentRows - productDepartmentErrorList.Count;

                                        if (importCount > 0)
                                        {
                                            UpdateTasksList(2, string.Format("{0} {1}", importCount, mCommon.TranslateText("Departments Added/Updated Successfully")),true);
                                        }
                                        else
                                        {
                                            UpdateTasksList(2, mCommon.TranslateText("No Departments Imported"), false,true);
                                        }
                                    }
                                    else
                                    {
                                        importFileView.ValidationMessage =mCommon.TranslateText("You are not authorized to import Departments");
                                    }
                                }

                                //  update product category dtl
                                if (productCategoryRows > 0)
                                {
                                    if (bDisplayProductCategory)
                                    {
                                        // Marks the category task as in progress before its save
                                        // begins.
                                        UpdateTasksList(3);
                                        Task saveProductCategory = new Task(() => productCategoryErrorList = productIMportModel.SaveProductCategories(importProductData.ProductCategoryList));
                                        saveProductCategory.Start();
                                        saveProductCategory.Wait();
                                        SetProgress(int.Parse(Math.Round((decimal.Parse(productCategoryRows.ToString()) / decimal.Parse(totalRows.ToString()) * 100),0).ToString()));
                                        int importCount = productCategoryRows - productCategoryErrorList.Count;

                                        if (importCount > 0)
                                        {
                                            UpdateTasksList(3, string.Format("{0} {1}", importCount, mCommon.TranslateText("Product Categories Added/Updated Successfully")),true);
                                        }
                                        else
                                        {
                                            UpdateTasksList(3, mCommon.TranslateText("No Product Categories Imported"), false,true);
                                        }
                                    }
                                    else
                                    {
                                        importFileView.ValidationMessage = mCommon.TranslateText("You are not authorized to import Product Categories");
                                    }
                                }

                                //  update product 
                                if (importProductData.ProductList != null && importProductData.ProductList.Length > 0)
                                {
                                    if (bProductSetup)
                                    {
                                        UpdateTasksList(4);
                                        // The financial-details flag read from the view at the
                                        // start is passed along so SaveProducts can decide whether
                                        // to import those columns.
                                        Task saveProduct = new Task(() => productErrorList = productIMportModel.SaveProducts(importProductData.ProductList, importProductData.IsImportProductFinancialDetails));
                                        saveProduct.Start();
                                        saveProduct.Wait();
                                        // The product step is always the last step, so it asks for
                                        // the full 100. SetProgress caps the result at 100, which
                                        // also absorbs any rounding left over from earlier steps.
                                        SetProgress(100);
                                        int importCount = productRows - productErrorList.Count;

                                        if (importCount > 0)
                                        {
                                            UpdateTasksList(4, string.Format("{0} {1}", importCount, mCommon.TranslateText("Products Added/Updated Successfully")),true);
                                        }
                                        else
                                        {
                                            UpdateTasksList(4, mCommon.TranslateText("No Products Imported"), false,true);
                                        }
                                    }

                                    else
                                    {
                                         importFileView.ValidationMessage = mCommon.TranslateText("You are not authorized to import Products");
                                    }
                                }

                                // ask user to open the workbook with errors for corrections

                                bool bCanOpen = false;
                                // The workbook is offered for correction only when at least one
                                // step returned one or more error rows.
                                if ((manufacturerErrorList == null || manufacturerErrorList.Count <= 0)
                                    && (productDepartmentErrorList == null || productDepartmentErrorList.Count <= 0)
                                    && (productCategoryErrorList == null || productCategoryErrorList.Count <= 0)
                                    && (productErrorList == null || productErrorList.Count <= 0))
                                {
                                    bCanOpen = false;
                                }
                                else
                                {
                                    bCanOpen = true;
                                }
                              
                                if (bCanOpen == true)
                                {
                                    // All four lists, including null ones for skipped steps, are
                                    // passed along with the template so the errors can be marked
                                    // in the imported file before it is opened.
                                    importXcel.ListImportErrors(fileName, manufacturerErrorList, productDepartmentErrorList, productCategoryErrorList, productErrorList, importProductData);
                                    // The user's answer decides whether the workbook is opened; if
                                    // the user declines, the error marks are kept but the file is
                                    // not opened.
                                    bool OpenFile = importFileView.Confirm((string.Format("{0},\n {1},\n {2}?",
                                                                  mCommon.TranslateText("Import was completed with some validation errors"),
                                                                  mCommon.TranslateText("please check highlighted areas for more information"),
                                                                  mCommon.TranslateText("Do you want to open the file"))));
                                    if (OpenFile)
                                    {
                                        // The full path of the imported file is resolved and
                                        // started as a process so the user can review the marked
                                        // errors.
                                        FileInfo fi = new FileInfo(fileName);
                                        ProcessStartInfo start = new ProcessStartInfo();
                                        start.FileName = fi.FullName;
                                        start.WindowStyle = ProcessWindowStyle.Normal;
                                        Process.Start(start);
                                    }
                                }
                            }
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
        /// Returns the translated notice that existing categories are not updated by a product
        /// import; it has no conditions and does not look at the data.
        /// </summary>
        private string ProductCategoryNotUpdateValidate()
        {
            string processeError = string.Empty;
            processeError =processeError= mCommon.TranslateText("Existing product categories will not update while importing products.");

            return processeError;
        }

        /// <summary>
        /// Returns a translated error when the template has more than 2000 products. Exactly 2000
        /// passes, and a null product list gives an empty string.
        /// </summary>
        private string ValidateForProductRowCount(wsStockApi.ProductTemplate pProductTemplate)
        {
            string processeError = string.Empty;
            if (pProductTemplate.ProductList != null)
            {
                if (pProductTemplate.ProductList.Length > 2000)
                {
                    processeError = processeError = mCommon.TranslateText("Maximum number of products for importing exceeds 2000 records.");
                }
            }

            return processeError;
        }

        #region "Task List"
        
        // task -> 1 Manufacturer, 2- Product Dept, 3- Product Cate, 4- Product
        private List<ImportTasks> CreateProductImportTasks(wsStockApi.ProductTemplate pProductTemplate, bool bProductSetup)
        {
                // Builds the step list shown in the view. The IDs are fixed, so callers can refer
                // to a step by number: 1 manufacturers, 2 departments, 3 categories, 4 products.
                List<ImportTasks> tasksList = new List<ImportTasks>();
            try
            {

                // With a null template, the list is returned empty and the view's task list is
                // left unchanged.
                if (pProductTemplate != null)
                {

                    // Each task is added only when its right flag is set and its list has rows,
                    // which matches how ImportProduct computes the row counts, so every step that
                    // runs has a task to update.
                    if (pProductTemplate.DisplayManufacturer== true && pProductTemplate.ManufactureList != null && pProductTemplate.ManufactureList.Length > 0)
                    {
                        tasksList.Add(new ImportTasks
                        {
                            ID = 1,
                            Image = WinResourceFile.checkbox,
                            TaskName = mCommon.TranslateText("Updating Manufacturer Details")
                        });

                    }

                    if (pProductTemplate.DisplayProductDepartment == true && pProductTemplate.ProductDepartmentList != null && pProductTemplate.ProductDepartmentList.Length > 0)
                    {
                        tasksList.Add(new ImportTasks
                        {
                            ID = 2,
                            Image = WinResourceFile.checkbox,
                            TaskName = mCommon.TranslateText("Updating Department Details")
                        });

                    }

                    if (pProductTemplate.DisplayProductCategory == true && pProductTemplate.ProductCategoryList != null && pProductTemplate.ProductCategoryList.Length > 0)
                    {

                        tasksList.Add(new ImportTasks
                        {
                            ID = 3,
                            Image = WinResourceFile.checkbox,
                            TaskName = mCommon.TranslateText("Updating Product Category Details")
                        });

                    }

                    // The product right comes in as a parameter rather than from the template,
                    // which has no product flag of its own.
                    if (bProductSetup== true && pProductTemplate.ProductList != null && pProductTemplate.ProductList.Length > 0)
                    {

                        tasksList.Add(new ImportTasks
                        {
                            ID = 4,
                            Image = WinResourceFile.checkbox,
                            TaskName = mCommon.TranslateText("Updating Product Details")
                        });
                    }

                    // Setup the importView
                    importFileView.TasksList = tasksList;
                }
              
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return tasksList;
        }

        /// <summary>
        /// Updates one task by ID. Non-empty text replaces its name, completed sets the OK image,
        /// failed sets the failed image, and with neither flag it shows in progress. Completed
        /// takes priority if both flags are true. For example, UpdateTasksList(2) marks departments
        /// as in progress, and UpdateTasksList(2, text, false, true) marks them as failed. The ID
        /// must be in the view's list: Find returns null for an unknown ID, and the property set on
        /// it would then throw.
        /// </summary>
        private void UpdateTasksList(int ID, string taskName = "",bool bIsCompleted = false, bool bFailed = false)
            {
          
                try
                {
                    List<ImportTasks> taskViewList;
                    // The list is read from the view each time, so it reflects what
                    // CreateProductImportTasks last assigned.
                    taskViewList = importFileView.TasksList;

                    if (!string.IsNullOrEmpty(taskName))
                    {
                        taskViewList.Find(i => i.ID == ID).TaskName = taskName;
                    }

                    if (bIsCompleted)
                    {
                        taskViewList.Find(i => i.ID == ID).Image = WinResourceFile.checkbox_ok;
                    }
                    else if (bFailed)
                    {
                        taskViewList.Find(i => i.ID == ID).Image = WinResourceFile.checkbox_failed;
                    }
                    else
                    {
                        taskViewList.Find(i => i.ID == ID).Image = WinResourceFile.Inprogress;
                    }

                    // call the Setup the importView
                    this.importFileView.TasksList = taskViewList;
                }
                catch (Exception ex)
                {
                    throw ex;
                }

            }

        /// <summary>
        /// Adds a share to the view's current progress and caps the total at 100. For example, at
        /// 75, adding 40 sets exactly 100. A negative value would lower the bar, since only the
        /// upper bound is checked.
        /// </summary>
        private void SetProgress(int progressValue)
        {
            try
            {
                int curretProgress = importFileView.Progress;
                if ((curretProgress + progressValue) <= 100)
                {
                    importFileView.Progress += progressValue;
                }
                else
                {
                    importFileView.Progress = 100;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
