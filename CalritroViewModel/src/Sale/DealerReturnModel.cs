using System.Collections.Generic;
using System.Data;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Sale
{
    /// <summary>
    /// Dealer return range selection: the trackable format lookup and the search of items sold to
    /// a dealer by serial range, through the main service.
    /// </summary>
    public class DealerReturnModel
    {
        public DealerReturnModel()
        {
            Common.Common.SetAPIServiceURL(APIServices.Utility);
        }

        public List<ReferenceData> DealerReturnRangeSelectLookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)Calritro.Enumerators.ReferenceTypes.TrackableFormat);
        }

        /// <summary>
        /// Items sold to the dealer, from the starting serial of the chosen format up to the ending
        /// serial or for pRangeQty items, leaving out the IDs in pTrackableIDList (comma
        /// separated). The rows come back in tblDealerReturnDetail.
        /// </summary>
        public DataSet DealerReturnItemSearchWithTrackableNumberRange(int pDealerID, string pStartSerial, string pEndSerial, int pRangeQty, int pTrackableFormatID, string pTrackableIDList)
        {
            return Common.Common.oWS.DealerReturnItemSearchWithTrackableNumberRange(pDealerID, pStartSerial, pEndSerial, pRangeQty, pTrackableFormatID, pTrackableIDList, cSession.DealerCode);
        }
    }
}
