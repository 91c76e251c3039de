/*
 * Lets the user edit and save the columns of an export file format. BindExportFileTypesWithColumns
 * loads the export type lookup and the column list for ExportFileTypeID 1 into the view. OnSave
 * checks the view's columns for repeated OrderSequence values: if any are found it reports them as
 * a validation message and stops. Otherwise it builds an ExportFileType from the selected format,
 * the current time, the logged-in employee and the columns, and passes it to the model.
 * BindFileType returns a list holding the model's result for type and object ID 1.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Calritro.View.Common;
using Calritro.View.Model.Utility;
using Calritro.View.Common.wsUtilityAPI ;
using Calritro.View.UtilityView;

namespace Calritro.View.Presenter.Utility
{
    public class ExportFileConfigurationPresenter
    {
        IExportFileConfigurationView exportFileTypeView = null;
        ExportFileConfigurationModel exportFileTypeModel = null;

        public ExportFileConfigurationPresenter(IExportFileConfigurationView pExportFileTypeView) {

            exportFileTypeModel = new ExportFileConfigurationModel();
            exportFileTypeView = pExportFileTypeView;
        }

        #region [ Methods ]
        #region [ MethodBind ]

        private void BindLookups() {
            try {
                List<ReferenceData> lReferenceDataList = exportFileTypeModel.LookUpList();
                exportFileTypeView.ExportFileTypeReferenceList = lReferenceDataList;
            }
            catch(Exception ex){
                throw ex;
            }
        }

        private void SaveFileType() {

            try {

                List<ExportFileColumn> lExportFileColumnList = exportFileTypeView.ExportFileColumnList;

                ExportFileType lExportFileType = new ExportFileType();
                lExportFileType.ExportFileFormatTypeID = exportFileTypeView.SelectedExportFileTypeID;
                lExportFileType.LastUpdatedDate = DateTime.Now;
                lExportFileType.LastUpdatedUserID = cSession.LogedInEmployeeID;
                // The column list is read from the view again and copied to an array, so it must
                // not be null here; ValidateOnSave needs the same, since it groups that list
                // first.
                lExportFileType.ExportFileColumnList = exportFileTypeView.ExportFileColumnList.ToArray();
                List<ExportFileType> lExportFileType1 = exportFileTypeModel.SaveFileType(lExportFileType);

                // Success is judged only by the model returning a non-empty list; a null or empty
                // result sets ErrorMessage instead of ShowMessage.
                if (lExportFileType1 != null && lExportFileType1.Count > 0) {
                    exportFileTypeView.ShowMessage = "Successfully Saved";
                } else {
                    exportFileTypeView.ErrorMessage = "Failed to Save";
                }
            } catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Returns an empty string when every OrderSequence is unique. Otherwise it returns a
        /// translated heading, a newline, a tab and the repeated sequence values joined by ", ".
        /// For example, columns with sequences 1, 2, 2, 3, 3, 3 give the heading followed by "2,
        /// 3".
        /// </summary>
        private string ValidateOnSave() {

            string lValidationMessage = string.Empty;

            try {
                List<ExportFileType> lExportFileTypeList = exportFileTypeView.ExportFileTypeList;
                List<ExportFileColumn> lExportFileColumnList = exportFileTypeView.ExportFileColumnList;
                string lValidationMessage1 = string.Empty;
                string lValidationMessage2 = string.Empty;

                #region OrderSequence Duplication Check

                // Groups columns by OrderSequence and keeps groups with more than one member.
                // GroupBy yields keys in the order their first column appears, which sets the
                // order of values in the message.
                var lQuery = lExportFileColumnList.GroupBy(x => x.OrderSequence)
                                .Select(g => new { g, count = g.Count() })
                                .Where(c => c.count > 1)
                                .Select(c => new { c.g.Key, c.count });

                foreach (var item in lQuery) {

                    if (string.IsNullOrEmpty(lValidationMessage1)) {
                        lValidationMessage1 = item.Key.ToString();
                    } else {
                        lValidationMessage1 = lValidationMessage1 + ", " + item.Key;
                    }
                }

                if (!string.IsNullOrEmpty(lValidationMessage1)) {
                    lValidationMessage = mCommon.TranslateText("Duplications found in Sequence :", string.Empty);
                    lValidationMessage = lValidationMessage + "\n" + "\t " + lValidationMessage1;
                }

                #endregion

            } catch (Exception ex) {
                throw ex;
            }

            return lValidationMessage;
        }

        /// <summary>
        /// Validation runs first. A non-empty message goes to ValidationMessage, and the method
        /// returns before anything is saved.
        /// </summary>
        public void OnSave() {
            try {
                string lValidationMessage = ValidateOnSave();

                if (!string.IsNullOrEmpty(lValidationMessage)) {
                    exportFileTypeView.ValidationMessage = lValidationMessage;
                    return;
                }

                SaveFileType();
            } catch (Exception ex) {
                throw ex;
            }
        }

        public void BindExportFileTypesWithColumns() {

            try {
                List<ReferenceData> lReferenceDataList = exportFileTypeModel.LookUpList();
                exportFileTypeView.ExportFileTypeReferenceList = lReferenceDataList;

                // The column list is always requested for ExportFileTypeID 1, whatever type is
                // selected, and the lookup list is reloaded with it.
                ExportFileColumn chkExportFileColumn = new ExportFileColumn();
                chkExportFileColumn.ExportFileTypeID = 1;

                List<ExportFileColumn> lExportFileColumnList = exportFileTypeModel.ExportFileColumnList(chkExportFileColumn);
                exportFileTypeView.ExportFileColumnList = lExportFileColumnList;
            } catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Only ExportFileTypeID and ObjectID are set, both to 1, before asking the model. The
        /// returned object replaces the request and is added even if null, so whenever the call
        /// returns, the list holds exactly one item.
        /// </summary>
        public List<ExportFileType> BindFileType() {

            try {
                List<ExportFileType> lExportFileTypeList = new List<ExportFileType>();

                ExportFileType lExportFileType = new ExportFileType();
                lExportFileType.ExportFileTypeID = 1;
                lExportFileType.ObjectID = 1;
                lExportFileType = exportFileTypeModel.SelectFileType(lExportFileType);

                lExportFileTypeList.Add(lExportFileType);

                return  lExportFileTypeList;
                
            } catch (Exception) {
                throw;
            }
        }

        #endregion
        #endregion
    }
}
