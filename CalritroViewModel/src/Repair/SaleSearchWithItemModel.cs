using System.Collections.Generic;
using Calritro.View.Common.wsRepairOrderAPI;

namespace Calritro.View.Model.Repair
{
    /// <summary>
    /// Searches sales with their items (to pick the item brought in for repair) through the repair
    /// order service.
    /// </summary>
    public class SaleSearchWithItemModel : RepairServiceModel
    {
        /// <summary>
        /// The matching sales; pTotalCount gets the number of all matches.
        /// </summary>
        public List<SaleOrder> SearchWithItem(SaleSearchParam pSearchParam, ref int pTotalCount)
        {
            BusinessObjectOutOfSaleOrder result = Common.Common.oWsRepairOrderAPI.SaleSearchWithItem(pSearchParam, Auth_wsRepairOrderAPI);
            List<SaleOrder> list = ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
            pTotalCount = result.ActualRecordsCount;
            return list;
        }

        public List<Common.wsUtilityAPI.ReferenceData> SalePersonLookUpList()
        {
            return EmployeeLookUpList();
        }
    }
}
