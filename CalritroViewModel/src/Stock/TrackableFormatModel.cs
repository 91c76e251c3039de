using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsStockAPI;

namespace Calritro.View.Model.Stock
{
    /// <summary>
    /// Lists, saves and deletes trackable (serial number) formats through the stock service, and
    /// loads the data type and format type lookups through the utility service.
    /// </summary>
    public class TrackableFormatModel
    {
        Authentication auth_wsStockAPI = null;

        private Authentication Auth_wsStockAPI
        {
            get
            {
                if (auth_wsStockAPI == null)
                {
                    auth_wsStockAPI = new Authentication();
                    auth_wsStockAPI.DealerCode = cSession.DealerCode;
                    auth_wsStockAPI.Password = cSession.Password;
                    auth_wsStockAPI.UserName = cSession.UserName;
                }
                return auth_wsStockAPI;
            }
        }

        public TrackableFormatModel()
        {
            Common.Common.SetAPIServiceURL(APIServices.wsStock);
            Common.Common.SetAPIServiceURL(APIServices.Utility);
        }

        public List<Common.wsUtilityAPI.ReferenceData> LookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)Common.wsUtilityAPI.ReferenceType.DATA_TYPE, (int)Common.wsUtilityAPI.ReferenceType.TRACKABLE_FORMAT_TYPE);
        }

        public List<TrackableFormats> List()
        {
            BusinessObjectOutOfTrackableFormats result = Common.Common.oWsStockAPI.TrackableFormatsList(new TrackableFormatsSearchParam(), Auth_wsStockAPI);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }

        /// <summary>
        /// Saves a new or changed format (by its ObjectState) and returns it as stored.
        /// </summary>
        public TrackableFormats Save(TrackableFormats pTrackableFormat)
        {
            BusinessObjectOutOfTrackableFormats result = Common.Common.oWsStockAPI.TrackableFormatsSave(pTrackableFormat, Auth_wsStockAPI);
            if (result.IsError)
                throw new Exception(result.ErrorMessage);
            return result.BusinessObjectList != null && result.BusinessObjectList.Length > 0 ? result.BusinessObjectList[0] : null;
        }

        /// <summary>
        /// Deletes the format; the caller marks it ObjectState.Delete.
        /// </summary>
        public TrackableFormats Delete(TrackableFormats pTrackableFormat)
        {
            return Save(pTrackableFormat);
        }
    }
}
