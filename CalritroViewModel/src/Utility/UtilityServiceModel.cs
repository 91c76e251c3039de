using System;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model.Utility
{
    /// <summary>
    /// What the utility-service models share: the service URL, the credentials of the signed-in
    /// user, and the reading of a service answer (its list, or its error as an exception).
    /// </summary>
    public abstract class UtilityServiceModel
    {
        protected UtilityServiceModel()
        {
            Common.Common.SetAPIServiceURL(APIServices.Utility);
        }

        Authentication auth_wsUtilityAPI = null;

        protected Authentication Auth_wsUtilityAPI
        {
            get
            {
                if (auth_wsUtilityAPI == null)
                {
                    auth_wsUtilityAPI = new Authentication();
                    auth_wsUtilityAPI.DealerCode = cSession.DealerCode;
                    auth_wsUtilityAPI.Password = cSession.Password;
                    auth_wsUtilityAPI.UserName = cSession.UserName;
                }
                return auth_wsUtilityAPI;
            }
        }

        /// <summary>
        /// The answer's list; an error flag or a missing list becomes an exception with the
        /// service's message.
        /// </summary>
        protected static System.Collections.Generic.List<T> ListOf<T>(bool pIsError, string pErrorMessage, T[] pBusinessObjectList)
        {
            if (!pIsError && pBusinessObjectList != null)
                return pBusinessObjectList.ToList();
            throw new Exception(pErrorMessage);
        }
    }
}
