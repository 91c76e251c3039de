using System.Collections.Generic;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Utility
{
    /// <summary>
    /// Export file types and the column layout of each, through the utility service.
    /// </summary>
    public class ExportFileConfigurationModel : UtilityServiceModel
    {
        public List<ReferenceData> LookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)ReferenceType.EXPORT_FILE_TYPE);
        }

        /// <summary>
        /// The columns of the export file type that pExportFileColumn names.
        /// </summary>
        public List<ExportFileColumn> ExportFileColumnList(ExportFileColumn pExportFileColumn)
        {
            BusinessObjectOutOfExportFileColumn result = Common.Common.oWsUtilityAPI.ExportFileColumnList(new ExportFileTypeSelectParam { ExportFileTypeID = pExportFileColumn.ExportFileTypeID }, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        public ExportFileType SelectFileType(ExportFileType pExportFileType)
        {
            BusinessObjectOutOfExportFileType result = Common.Common.oWsUtilityAPI.ExportFileTypeSelect(new ExportFileTypeSelectParam { ExportFileTypeID = pExportFileType.ExportFileTypeID, ObjectID = pExportFileType.ObjectID }, Auth_wsUtilityAPI);
            List<ExportFileType> list = ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
            return list.Count > 0 ? list[0] : null;
        }

        /// <summary>
        /// Saves the type with its columns and returns it as stored.
        /// </summary>
        public List<ExportFileType> SaveFileType(ExportFileType pExportFileType)
        {
            BusinessObjectOutOfExportFileType result = Common.Common.oWsUtilityAPI.ExportFileTypeSave(pExportFileType, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }
    }
}
