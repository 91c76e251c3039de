/*
 * Manages Excel import/export templates between a view and a model. OnLoadForm fetches the
 * template list from the model and hands it to the view, and Save and validation later read that
 * same list back from the view, so loading is expected to run first. OnUpload puts the chosen
 * file's bytes into the selected template only in memory, after checking the file for data and, if
 * the user agrees, clearing it. Nothing is stored until OnSave checks that at least one template
 * has bytes, stamps every row and passes the whole list to the model. OnDownload reads the
 * template from the model by its ID, writes it to a file and protects its temp sheet.
 */
#region USING DIRECTIVES

using Calritro.View.Common;
using Calritro.View.Model.Utility;
using Calritro.View.UtilityView;
using System;
using System.Collections.Generic;

#endregion USING DIRECTIVES

namespace Calritro.View.Presenter.Utility
{
    public class ImportExportTemplatePresenter
    {
        #region Member Variables

        /// <summary>
        /// The view supplies every input and takes every message; both fields are set once in the
        /// constructor and never reassigned.
        /// </summary>
        IImportExportTemplatesView importExportTemplateView = null;
        ImportExportTemplatesModel importExportTemplateModel = null;

        #endregion Member Variables

        #region Constructor

        public ImportExportTemplatePresenter(IImportExportTemplatesView pIImportExportTemplatesView)
        {
            // Each presenter creates and keeps its own model instance.
            importExportTemplateModel = new ImportExportTemplatesModel();
            importExportTemplateView = pIImportExportTemplatesView;
        }

        #endregion Constructor

        #region Methods

        private void BindImportExportTemplates()
        {
            try
            {
                List<Common.wsUtilityAPI.ImportExportTemplates> templates = importExportTemplateModel.List();
                // Replaces whatever list the view held with the model's current list.
                importExportTemplateView.ImportExportTemplatesList = templates;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void Save()
        {
            try
            {
                // Rows are edited in place, so the list passed to the model is the view's own list
                // with these changes applied.
                List<Common.wsUtilityAPI.ImportExportTemplates> lstTemplates = importExportTemplateView.ImportExportTemplatesList;

                foreach (Common.wsUtilityAPI.ImportExportTemplates pImportExportTemplates in lstTemplates)
                {
                    // Only rows with a positive ObjectID are marked Update, for example ObjectID
                    // 7, while a row with ObjectID 0 keeps whatever ObjectState it already has.
                    if (pImportExportTemplates.ObjectID > 0)
                        pImportExportTemplates.ObjectState = Common.wsUtilityAPI.ObjectState.Update;

                    // Every row is stamped with the current time and user, whether or not it was
                    // changed.
                    pImportExportTemplates.LastUpdatedDate = DateTime.Now;
                    pImportExportTemplates.LastUpdatedUserID = cSession.LogedInEmployeeID;
                }

                List<Common.wsUtilityAPI.ImportExportTemplates> lstSavedTemplates = importExportTemplateModel.Save(lstTemplates);
                // Success is judged only by the model returning a non-empty list, and a null or
                // empty result shows the error message.
                if (lstSavedTemplates != null && lstSavedTemplates.Count > 0)
                {
                    importExportTemplateView.ShowMessage = "Successfully Saved";
                }
                else
                {
                    importExportTemplateView.ErrorMessage = "Failed to Save";
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private string ValidateOnSave()
        {
            string validate = string.Empty;
            try
            {
                List<Common.wsUtilityAPI.ImportExportTemplates> templates = importExportTemplateView.ImportExportTemplatesList;
                // Find returns the first row whose Template is not null, or null if there is none,
                // so saving is blocked only when no row has bytes. An empty list also gives null
                // and so the message.
                if (templates.Find((Common.wsUtilityAPI.ImportExportTemplates x) => x.Template != null) == null)
                {
                    if (string.IsNullOrEmpty(validate))
                    {
                        validate = "Please Upload atleast one excel file";
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return validate;
        }

        #endregion Methods

        #region Events

        public void OnLoadForm()
        {
            try
            {
                // Runs when the form loads and fills the view with the stored templates.
                BindImportExportTemplates();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void OnUpload()
        {
            try
            {
                Common.wsUtilityAPI.ImportExportTemplates selectedTemplate = importExportTemplateView.SelectedImportExportTemplate;
                // Upload needs a selected template with a positive ObjectID; with no selection or
                // an unsaved row the method does nothing and shows no message.
                if (selectedTemplate != null && selectedTemplate.ObjectID > 0)
                {
                    string UploadedFileName = importExportTemplateView.UploadedFileName;
                    // An empty file name leaves the template unchanged.
                    if (!string.IsNullOrEmpty(UploadedFileName))
                    {
                        ImportExportExcel excel = new ImportExportExcel();

                        //EX-34 Validate template with data or not, if then clear data of the template before uploading only in Product Template and Product Template(Advanced)
                        if ((selectedTemplate.TemplateName == "Product Template(Advanced)") || (selectedTemplate.TemplateName == "Product Template"))
                        {
                            // The two product templates are matched by exact name and use the
                            // product-specific check and clear, while every other template uses
                            // the general ones. A true result means the file has no data, so its
                            // bytes are taken as they are.
                            if (excel.ValidateProductTemplateForEmptyData(UploadedFileName))
                            {
                                //if no data then go without clear
                                selectedTemplate.Template = excel.GetByteArrayFromFile(UploadedFileName);
                            }
                            else
                            {
                                //if template with data then give confirmation for clearing the data before upload
                                if (importExportTemplateView.Confirm(mCommon.TranslateText("Templates cannot be uploaded with data (Except Temp sheet). Do you want to continue by clearing", string.Empty)))
                                {
                                    //clear data
                                    excel.ClearProductTemplateData(UploadedFileName);

                                    // The file on disk is cleared first and then read, so the
                                    // template holds the cleared version; if the user declines,
                                    // the method returns and Template keeps its previous value.
                                    selectedTemplate.Template = excel.GetByteArrayFromFile(UploadedFileName);
                                }
                                else
                                    return;
                            }
                        }
                        else
                        {
                            // Same flow as the product branch, using the general empty-data check
                            // and clear.
                            if (excel.ValidateFileForEmptyData(UploadedFileName))
                            {
                                //if no data then go without clear
                                selectedTemplate.Template = excel.GetByteArrayFromFile(UploadedFileName);
                            }
                            else
                            {
                                //if template with data then give confirmation for clearing the data before upload
                                if (importExportTemplateView.Confirm(mCommon.TranslateText("Templates cannot be uploaded with data (Except Temp sheet). Do you want to continue by clearing", string.Empty)))
                                {
                                    //clear data
                                    excel.ClearData(UploadedFileName);

                                    selectedTemplate.Template = excel.GetByteArrayFromFile(UploadedFileName);
                                }
                                else
                                    return;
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

        public void OnDownload()
        {
            try
            {
                Common.wsUtilityAPI.ImportExportTemplates selectedTemplate = importExportTemplateView.SelectedImportExportTemplate;
                if (selectedTemplate != null && selectedTemplate.ObjectID > 0)
                {
                    // The bytes come from the copy the model returns by ID, not from the selected
                    // grid item.
                    selectedTemplate = importExportTemplateModel.SelectByID(selectedTemplate);
                    if (selectedTemplate.Template != null)
                    {
                        string DownloadFileName = importExportTemplateView.DownloadFileName;
                        if (!string.IsNullOrEmpty(DownloadFileName))
                        {
                            ImportExportExcel excel = new ImportExportExcel();
                            // The temp sheet is protected and success shown only when the file was
                            // written, and a false result gives no message.
                            if (excel.GetExcelFromByteArray(DownloadFileName, selectedTemplate.Template))
                            {
                                //Protect Sheets
                                excel.ProtectTempSheet(DownloadFileName);

                                importExportTemplateView.ShowMessage = "Successfully Downloaded";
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

        public void OnSave()
        {
            try
            {
                // A non-empty validation text goes to ValidationMessage and skips the save, and an
                // empty one lets Save run.
                string validation = ValidateOnSave();
                if (!string.IsNullOrEmpty(validation))
                {
                    importExportTemplateView.ValidationMessage = validation;
                    return;
                }
                Save();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion Events
    }
}
