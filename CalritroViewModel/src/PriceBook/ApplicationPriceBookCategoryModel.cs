/*
 * Keeps the price book category each application uses from an effective date. Listing and saving
 * go to the price book service with the signed-in session's credentials, and the two lookups come
 * from reference data. Every service answer is read the same way: its rows as a list on success,
 * otherwise an exception carrying the service's error message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using Authentication = Calritro.View.Common.wsPriceBookAPI.Authentication;

namespace Calritro.View.Model
{
    /// <summary>
    /// The price book category each application (sale channel) uses from an effective date:
    /// lists and saves them through the price book service.
    /// </summary>
    public class ApplicationPriceBookCategoryModel
    {
        /// <summary>
        /// Sets both service addresses when the model is built, so each method can call its service
        /// without further setup.
        /// </summary>
        public ApplicationPriceBookCategoryModel()
        {
            Common.Common.SetAPIServiceURL(APIServices.wsPriceBookAPI);
            Common.Common.SetAPIServiceURL(APIServices.Utility);
        }

        /// <summary>
        /// Built on the first use of Auth_wsPriceBookAPI and then kept, so every later call of this
        /// model sends the dealer code, user name and password the session held at that moment.
        /// </summary>
        Authentication auth_wsPriceBookAPI = null;

        private Authentication Auth_wsPriceBookAPI
        {
            get
            {
                if (auth_wsPriceBookAPI == null)
                {
                    auth_wsPriceBookAPI = new Authentication();
                    auth_wsPriceBookAPI.DealerCode = cSession.DealerCode;
                    auth_wsPriceBookAPI.Password = cSession.Password;
                    auth_wsPriceBookAPI.UserName = cSession.UserName;
                }
                return auth_wsPriceBookAPI;
            }
        }

        public List<ApplicationPriceBookCategory> ApplicationPriceBookCategoryList(ApplicationPriceBookCategorySearchParam pSearchParam)
        {
            BusinessObjectOutOfApplicationPriceBookCategory result = Common.Common.oWsPriceBookServiceAPI.ApplicationPriceBookCategoryList(pSearchParam, Auth_wsPriceBookAPI);
            // A null list counts as failure even when IsError is false, so the exception then
            // carries whatever ErrorMessage holds.
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }

        /// <summary>
        /// Saves the rows and returns them as stored; each row carries the category and effective
        /// date it moves to.
        /// </summary>
        public List<ApplicationPriceBookCategory> PriceBookCategorySave(List<ApplicationPriceBookCategory> pApplicationPriceBookCategory)
        {
            BusinessObjectOutOfApplicationPriceBookCategory result = Common.Common.oWsPriceBookServiceAPI.ApplicationPriceBookCategorySave(pApplicationPriceBookCategory.ToArray(), Auth_wsPriceBookAPI);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }

        public List<ReferenceData> LookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)ReferenceType.PriceBookCategory);
        }

        /// <summary>
        /// Asks for the same single reference type as LookUpList, so both return the same items.
        /// </summary>
        public List<ReferenceData> HistoryLookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)ReferenceType.PriceBookCategory);
        }
    }
}
