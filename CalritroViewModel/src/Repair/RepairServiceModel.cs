using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsRepairOrderAPI;

namespace Calritro.View.Model.Repair
{
    /// <summary>
    /// What the repair models share: the repair order service URL, the credentials of the
    /// signed-in user, and the reading of a service answer (its list, or its error as an
    /// exception).
    /// </summary>
    public abstract class RepairServiceModel
    {
        protected RepairServiceModel()
        {
            Common.Common.SetAPIServiceURL(APIServices.RepairOrder);
            Common.Common.SetAPIServiceURL(APIServices.Utility);
        }

        Authentication auth_wsRepairOrderAPI = null;

        protected Authentication Auth_wsRepairOrderAPI
        {
            get
            {
                if (auth_wsRepairOrderAPI == null)
                {
                    auth_wsRepairOrderAPI = new Authentication();
                    auth_wsRepairOrderAPI.DealerCode = cSession.DealerCode;
                    auth_wsRepairOrderAPI.Password = cSession.Password;
                    auth_wsRepairOrderAPI.UserName = cSession.UserName;
                }
                return auth_wsRepairOrderAPI;
            }
        }

        protected static List<T> ListOf<T>(bool pIsError, string pErrorMessage, T[] pBusinessObjectList)
        {
            if (!pIsError && pBusinessObjectList != null)
                return pBusinessObjectList.ToList();
            throw new Exception(pErrorMessage);
        }

        /// <summary>
        /// The employees, for the salesperson and user pickers.
        /// </summary>
        public List<Common.wsUtilityAPI.ReferenceData> EmployeeLookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)ReferenceDataType.Employee);
        }
    }
}
