/*
 * Defines a view contract exposing a template list, one selected template and two file names,
 * alongside the base view and message members.
 */
using System.Collections.Generic;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common;

namespace Calritro.View.UtilityView
{
    public interface IImportExportTemplatesView : IBaseView, IMessages
    {
		List<ImportExportTemplates> ImportExportTemplatesList{get;set;}
        ImportExportTemplates SelectedImportExportTemplate { get; set; }
        string UploadedFileName { get; set; }
        string DownloadFileName { get; set; }
    }
}
