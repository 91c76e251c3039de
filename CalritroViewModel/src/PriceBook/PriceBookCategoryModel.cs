/*
 * Lists and saves the price book categories themselves through the price book service. Credentials
 * are taken from the signed-in session on first use and kept for the model's life. A failed
 * answer, or one without a list, becomes an exception with the service's error message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.Model.PriceBook
{
    /// <summary>
    /// The price book categories themselves: lists and saves them through the price book service.
    /// </summary>
    public class PriceBookCategoryModel
    {
        public PriceBookCategoryModel()
        {
            // Only the price book service's address is set, since no method here calls another
            // service.
            Common.Common.SetAPIServiceURL(APIServices.wsPriceBookAPI);
        }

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

        public List<PriceBookCategory> PriceBookCategoryList()
        {
            // A new, unset search parameter is passed, so no criterion set here narrows the list.
            BusinessObjectOutOfPriceBookCategory result = Common.Common.oWsPriceBookServiceAPI.PriceBookCategoryList(new PriceBookCategorySearchParam(), Auth_wsPriceBookAPI);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }

        public List<PriceBookCategory> PriceBookCategorySave(List<PriceBookCategory> pPriceBookCategoryList)
        {
            // The whole list goes to the service in one call as an array, and the rows come back
            // as the service stored them.
            BusinessObjectOutOfPriceBookCategory result = Common.Common.oWsPriceBookServiceAPI.PriceBookCategorySave(pPriceBookCategoryList.ToArray(), Auth_wsPriceBookAPI);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }
    }
}
