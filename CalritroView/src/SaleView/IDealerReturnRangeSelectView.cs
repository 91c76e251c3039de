/*
 * Declares a dealer return range view with a dealer ID, a serial range given by start, end and
 * quantity, a trackable format with its reference list, a string of trackable IDs, two DataSets
 * and an updated flag.
 */
using System.Data;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
namespace Calritro.View.SaleView
{
    public interface IDealerReturnRangeSelectView : IBaseView, IMessages
    {
        List<ReferenceData> TrackableFormatLookUpList { get; set; }

        int DealerID { get; set; }
        string StartSerial { get; set; }
        string EndSerial { get; set; }
        int RangeQty { get; set; }
        int TrackableFormatID { get; set; }
        /// <summary>
        /// A single string, not a list, so the IDs and their separator are whatever format the
        /// setter uses.
        /// </summary>
        string TrackableIDList { get; set; }
        DataSet SearchResults { get; set; }
        DataSet DealerReturn { get; set; }
        bool IsDetailsUpdated { get; set; }

    }
}
