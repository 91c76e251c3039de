/*
 * Imports price book commission rows from the Excel file in fileName into the database, either per
 * owner and product or, as a matrix, per owner, product and handset product. ImportExportExcel
 * reads the rows for importFileView.ObjectID, and a single progress task is shown on
 * importFileView. When the view holds existing records, only changed or unmatched rows are kept.
 * PriceBookModel then saves them on a separate task that the caller waits for, and the saved count
 * is reported through UpdateTasksList.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.UtilityView;
using Calritro.View.Model.PriceBook;
using System.Threading.Tasks;

namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        #region "ImportPriceBookProductCommission"
        
        /// <summary>
        /// This code imports PriceBookProductCommission or PriceBookCommissionMatrix
        /// In case of PriceBookCommissionMatrix, flag should be true
        /// </summary>
        private bool ImportPriceBookProductCommission(bool pIsCombination)
        {
            try
            {
                string lString = string.Empty;
                // lString feeds the window title, the progress task name and the completion
                // message, so all three name the same import type.
                if (pIsCombination)
                {
                    lString = "Price Book Commission Matrix";
                }
                else
                { 
                    lString = "Price Book Product Commission";
                }
                importFileView.Title = mCommon.TranslateText(lString + " file import", string.Empty);

                // With no file name nothing is read or shown, and the method still returns true.
                if (!string.IsNullOrEmpty(fileName))
                {
                    ImportExportExcel lImportExportExcel;
                    PriceBookModel priceBookModel;
                    List<PriceBookCommission> tempLst;

                    lImportExportExcel = new ImportExportExcel();
                    priceBookModel = new Model.PriceBook.PriceBookModel();
                    // pIsCombination is passed to the reader as well, so it decides which
                    // commission layout is read from the file.
                    tempLst = lImportExportExcel.ImportPriceBookCommission(fileName, importFileView.ObjectID, pIsCombination);
                    List<ImportTasks> lImportTasks;
                    lImportTasks = new List<ImportTasks>();
                    /// One task will be displayed on import file progress screen 
                    /// to update PriceBookCommission details
                    lImportTasks.Add(new ImportTasks
                    {
                        ID = 1,
                        Image = WinResourceFile.checkbox,
                        TaskName = mCommon.TranslateText("Updating " + lString + " Details", string.Empty)
                    });
                    
                    importFileView.TasksList = lImportTasks;
                    // Task 1 is shown as running before the rows are compared and saved. If the
                    // file yields no rows, it is never marked complete.
                    UpdateTasksList(1, "", false, false);
                    if (tempLst != null && tempLst.Count > 0)
                    {                       
                        List<PriceBookCommission> saveList = new List<PriceBookCommission>();
                        // Without existing records there is nothing to compare against, so every
                        // imported row is saved.
                        if (importFileView.ExistingData != null && importFileView.ExistingData.Count > 0)
                        {                            
                            // ExistingData must hold a List<PriceBookCommission>, or this cast
                            // throws and the exception leaves the method.
                            var lstExistingRecords = (List<PriceBookCommission>)importFileView.ExistingData;

                           IEnumerable<PriceBookCommission> lResult = null;
                           IEnumerable<PriceBookCommission> lNonEditableResult = null;
                            if (!pIsCombination)
                           {
                                // Each existing record is matched with every imported row that has
                                // the same OwnerID and ProductID. An imported row is kept when the
                                // commission values differ after rounding to two decimals, away
                                // from zero: 12.341 and 12.344 both become 12.34 and are skipped,
                                // while 0.125 becomes 0.13 and differs from 0.12. An imported row
                                // that matches several existing records can be kept once per
                                // differing match.
                                lResult = from e in lstExistingRecords
                                          join i in tempLst
                                          on new { e.OwnerID, e.ProductID }
                                          equals new { i.OwnerID, i.ProductID }
                                          into nlp
                                          from f in nlp
                                          where Math.Round(e.CommissionValue, 2, MidpointRounding.AwayFromZero) != Math.Round(f.CommissionValue, 2, MidpointRounding.AwayFromZero)
                                          select f;

                                // A left join keeps only the imported rows whose OwnerID and
                                // ProductID pair has no existing record, so new rows are saved
                                // too.
                                lNonEditableResult = from i in tempLst
                                                     join e in lstExistingRecords
                                                     on new { i.OwnerID, i.ProductID }
                                                     equals new { e.OwnerID, e.ProductID }
                                                     into nf
                                                     from c in nf.DefaultIfEmpty()
                                                     where c == null
                                                     select i;
                            }
                           else
                           {
                               // The matrix case uses the same rule, but the key also includes
                               // HandsetProductID, so the same product under another handset
                               // counts as a separate record.
                               lResult = from e in lstExistingRecords
                                         join i in tempLst
                                         on new { e.OwnerID, e.ProductID, e.HandsetProductID }
                                         equals new { i.OwnerID, i.ProductID, i.HandsetProductID }
                                         into nlp
                                         from f in nlp
                                         where Math.Round(e.CommissionValue, 2, MidpointRounding.AwayFromZero) != Math.Round(f.CommissionValue, 2, MidpointRounding.AwayFromZero)
                                         select f;

                               lNonEditableResult = from i in tempLst
                                                    join e in lstExistingRecords
                                                    on new { i.OwnerID, i.ProductID, i.HandsetProductID }
                                                    equals new { e.OwnerID, e.ProductID, e.HandsetProductID }
                                                    into nf
                                                    from c in nf.DefaultIfEmpty()
                                                    where c == null
                                                    select i;
                            }
                            // Changed rows go in first and unmatched new rows after them. Rows
                            // unchanged within two decimals are left out of the save.
                            if (lResult != null && lResult.ToList().Count > 0) saveList.AddRange(lResult.ToList());
                            if (lNonEditableResult != null && lNonEditableResult.ToList().Count > 0) saveList.AddRange(lNonEditableResult.ToList());
                        }
                        else
                        {
                            saveList.AddRange(tempLst);
                        }

                        // The save returns an Exception instead of throwing, with null meaning
                        // success. Wait blocks this thread until it finishes.
                        var saveTask = new Task<Exception>(() => priceBookModel.SaveImportedPriceBookCommissionInDb(saveList));
                        saveTask.Start();
                        saveTask.Wait();
                        // A failed save is rethrown, so the progress and success message below are
                        // skipped.
                        if (saveTask.Result != null)
                            throw saveTask.Result;
                        SetProgress(100);

                        // Marks task 1 complete, with the number of rows saved placed before the
                        // translated success text.
                        UpdateTasksList(1, string.Format("{0} {1}",
                            saveList == null ? 0 : saveList.Count, mCommon.TranslateText(lString + " Details Added Successfully", string.Empty)),
                           true,
                            false);
                    }
                    
                }
                return true;
            }
            catch (Exception ex)
            {
                // Every failure, including a failed save, reaches the caller instead of returning
                // false.
                throw ex;
            }
        }
        #endregion
    }
}
