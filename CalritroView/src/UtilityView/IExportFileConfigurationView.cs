/*
 * Declares an export file configuration view: two export file type IDs, the current ExportFileType
 * with its column list, and the available types as both typed objects and reference data.
 */
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.UtilityView
{
    public interface IExportFileConfigurationView : IBaseView, IMessages
    {
        /// <summary>
        /// Two separate IDs; nothing declared keeps the selected ID equal to ExportFileTypeID.
        /// </summary>
        int SelectedExportFileTypeID { get; set; }
        int ExportFileTypeID { get; set; }

        ExportFileType ExportFileType { get; set; }
        List<ExportFileColumn> ExportFileColumnList { get; set; }
        
        List<ExportFileType> ExportFileTypeList { get; set; }
        List<ReferenceData> ExportFileTypeReferenceList { get; set; }

    }
}
