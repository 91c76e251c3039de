using System.Collections.Generic;
using Calritro.View.Common.wsRepairOrderAPI;

namespace Calritro.View.Model.Repair
{
    /// <summary>
    /// Searches repair orders through the repair order service.
    /// </summary>
    public class RepairOrderSearchModel : RepairServiceModel
    {
        /// <summary>
        /// The matching repair orders; pTotalCount gets the number of all matches, which is more
        /// than the rows returned when the search does not show all.
        /// </summary>
        public List<RepairOrder> Search(RepairOrderSearchParam pSearchParam, ref int pTotalCount)
        {
            BusinessObjectOutOfRepairOrder result = Common.Common.oWsRepairOrderAPI.RepairOrderSearch(pSearchParam, Auth_wsRepairOrderAPI);
            List<RepairOrder> list = ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList);
            pTotalCount = result.ActualRecordsCount;
            return list;
        }

        public List<Common.wsUtilityAPI.ReferenceData> UserLookUpList()
        {
            return EmployeeLookUpList();
        }
    }
}
