using System;
using System.Collections.Generic;
using System.Data;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Utility
{
    /// <summary>
    /// The product import's own records: whether its template is stored, and the log of each
    /// imported file, through the utility service.
    /// </summary>
    public class ImportFileModel : UtilityServiceModel
    {
        /// <summary>
        /// Template 1 is the product import template.
        /// </summary>
        const int ProductTemplateID = 1;

        public bool CheckTemplateExists()
        {
            List<ImportExportTemplates> list = new ImportExportTemplatesModel().SelectTemplates(new ImportExportTemplates { ObjectID = ProductTemplateID });
            return list.Count > 0 && list[0] != null && list[0].Template != null;
        }

        /// <summary>
        /// Logs the file and returns the log row with its new ObjectID.
        /// </summary>
        public List<ImportFile> SaveFileLog(ImportFile pImportFile)
        {
            BusinessObjectOutOfImportFile result = Common.Common.oWsUtilityAPI.ImportFileSave(pImportFile, Auth_wsUtilityAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
        }

        /// <summary>
        /// The quantity of the product in stock at the signed-in site: the sum of QtyInStock over
        /// its inventory rows (tblInventory).
        /// </summary>
        public int ProductQuantityInStock(int pProductID)
        {
            DataSet ds = Common.Common.oWS.InventoryList(cSession.LogedInSiteID, pProductID, cSession.DealerCode);
            DataTable dt = ds == null ? null : ds.Tables["tblInventory"];
            int quantity = 0;
            if (dt != null && dt.Columns.Contains("QtyInStock"))
                foreach (DataRow dr in dt.Rows)
                    if (dr["QtyInStock"] != DBNull.Value)
                        quantity += Convert.ToInt32(dr["QtyInStock"]);
            return quantity;
        }
    }
}
