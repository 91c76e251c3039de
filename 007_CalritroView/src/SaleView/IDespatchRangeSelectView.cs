using System.Data;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.SaleView
{
    /// <summary>
    /// Selects a serial range of one product at a location for despatch on a sale order.
    /// </summary>
    public interface IDespatchRangeSelectView: IBaseView,IMessages 
	{
        List<ReferenceData> TrackableFormatLookUpList { get; set; }
        List<ReferenceData> TrackableFormatViewList { get; set; }
        int ProductClassID { get; set; }
        int ProductID { get; set; } 
        int SiteID { get; set; }
        int LocationID { get; set; }
        int SaleOrderID { get; set; }
        string StartSerial { get; set; }
        string EndSerial { get; set; }
        int RangeQty { get; set; }
        int TrackableFormatID { get; set; }
        /// <summary>
        /// IDs of the chosen trackable items, held in one string.
        /// </summary>
        string TrackableIDList { get; set; }
        DataTable dtTrackableItems { get; set; }
        DataSet SearchResults { get; set; }

        /// <summary>
        /// Items already despatched.
        /// </summary>
        DataSet DespatchedItems { get; set; }
    }
}
