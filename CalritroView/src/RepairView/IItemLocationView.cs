/*
 * Declares a location picker with selected location and container IDs, each beside a
 * reference-data list, plus one visibility flag; it extends no base interface.
 */
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsReference;
using Calritro.View.Common.wsRepairOrderAPI;
using ReferenceData = Calritro.View.Common.wsReference.ReferenceData;


namespace Calritro.View.RepairView
{  
    public interface IItemLocationView
    {
        int SelectedItemLocationID { get; set; }
        List<ReferenceData> ItemLocationList { get; set; }
        int SelectedItemContainerID { get; set; }
        List<ReferenceData> ItemContainerList { get; set; }
        bool IsBinBulkVisible { get; set; }
    }
}
