/*
 * Reads and saves the stored import/export templates through the utility service. List and
 * SelectByID both go through SelectTemplates, which sends a filter template and returns the answer
 * as a list, or throws on a service error. SelectTemplates is internal, so ImportFileModel calls
 * it directly.
 */
using System.Collections.Generic;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Utility
{
    /// <summary>
    /// The stored import/export templates (Excel files kept as bytes), through the utility
    /// service.
    /// </summary>
    public class ImportExportTemplatesModel : UtilityServiceModel
    {
        /// <summary>
        /// Every template; an ObjectID of 0 selects them all.
        /// </summary>
        public List<ImportExportTemplates> List()
        {
            return SelectTemplates(new ImportExportTemplates());
        }

        public ImportExportTemplates SelectByID(ImportExportTemplates pImportExportTemplate)
        {
            // Only ObjectID is copied onto a fresh filter, so the argument's other fields do not
            // narrow the search.
            List<ImportExportTemplates> list = SelectTemplates(new ImportExportTemplates { ObjectID = pImportExportTemplate.ObjectID });
            // An empty answer gives null rather than an exception, and when several rows come back
            // only the first is returned.
            return list.Count > 0 ? list[0] : null;
        }

        public List<ImportExportTemplates> Save(List<ImportExportTemplates> pImportExportTemplates)
        {
            BusinessObjectOutOfImportExportTemplates result = Common.Common.oWsUtilityAPI.ImportExportTemplatesSave(pImportExportTemplates.ToArray(), Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        internal List<ImportExportTemplates> SelectTemplates(ImportExportTemplates pImportExportTemplate)
        {
            BusinessObjectOutOfImportExportTemplates result = Common.Common.oWsUtilityAPI.ImportExportTemplatesSelect(pImportExportTemplate, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }
    }
}
