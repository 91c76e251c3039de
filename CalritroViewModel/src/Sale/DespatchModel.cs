using System.Collections.Generic;
using System.Data;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Sale
{
    /// <summary>
    /// Despatch range selection: the trackable format lookup and the search of stock items of a
    /// product by serial range, through the main service.
    /// </summary>
    public class DespatchModel
    {
        public DespatchModel()
        {
            Common.Common.SetAPIServiceURL(APIServices.Utility);
        }

        public List<ReferenceData> DespatchRangeSelectLookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)Calritro.Enumerators.ReferenceTypes.TrackableFormat);
        }

        /// <summary>
        /// Items of the product at the site and location in the given status, from the starting
        /// serial of the chosen format up to the ending serial or for pRangeQty items, leaving out
        /// the IDs in pTrackableIDList (comma separated). The rows come back in tblTrackableItem.
        /// </summary>
        public DataSet TrackableItemListForDespatchWithRange(int pSiteID, int pLocationID, int pProductID, int pItemStatusID, int pSaleOrderID, string pStartSerial, string pEndSerial, int pRangeQty, int pTrackableFormatID, string pTrackableIDList)
        {
            return Common.Common.oWS.TrackableItemListForDespatchWithRange(pSiteID, pLocationID, pProductID, pItemStatusID, pSaleOrderID, pStartSerial, pEndSerial, pRangeQty, pTrackableFormatID, pTrackableIDList, cSession.DealerCode);
        }
    }
}
