/*
 * Wraps the price book web service for dealer price book categories: searching them, saving a
 * batch, and loading the reference data that category screens use. Each service call passes
 * credentials from the Auth_wsPriceBookAPI property, which is built from cSession on first use and
 * then cached on the instance. List and save calls turn decompression on for the shared service
 * client and reset it in a finally block. Both return the service's list on success and otherwise
 * throw an exception carrying the service's error message.
 */
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using Authentication = Calritro.View.Common.wsPriceBookAPI.Authentication;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace Calritro.View.Model
{
    public class DealerSellingPriceBookCategoryModel
    {
        public DealerSellingPriceBookCategoryModel()
        {
            try
            {
                // Both the price book and stock service URLs are set here, before any method on
                // this instance calls the service.
                Common.Common.SetAPIServiceURL(APIServices.wsPriceBookAPI);
                Common.Common.SetAPIServiceURL(APIServices.wsStock);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        Authentication auth_wsPriceBookAPI = null;

        /// <summary>
        /// Credentials are copied from cSession on the first read and then reused, so a later
        /// session change is only seen if the setter assigns a new value or null.
        /// </summary>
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
            set
            {
                auth_wsPriceBookAPI = value;
            }
        }


        public List<DealerPriceBookCategory> DealerPriceBookCategoryList(DealerPriceBookCategorySearchParam pSearchParam)
        {
            try
            {
                // Decompression stays on for this call only; the finally block sets it back to
                // false even when the call throws.
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                BusinessObjectOutOfDealerPriceBookCategory objBusinessObjectDealerPriceBookCategory = Common.Common.oWsPriceBookServiceAPI.DealerPriceBookCategoryList(pSearchParam, Auth_wsPriceBookAPI);
                // Success needs both no error flag and a non-null list; any other result becomes
                // an exception with the service's message.
                if (!objBusinessObjectDealerPriceBookCategory.IsError && objBusinessObjectDealerPriceBookCategory.BusinessObjectList != null)
                    return objBusinessObjectDealerPriceBookCategory.BusinessObjectList.ToList();
                else
                    throw new Exception(objBusinessObjectDealerPriceBookCategory.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = false;
            }
        }

        public List<DealerPriceBookCategory> PriceBookCategorySave(List<DealerPriceBookCategory> pDealerPriceBookCategory)
        {
            try
            {
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = true;
                StringBuilder sb = new StringBuilder();
                string cellVal = string.Empty;
                ConcurrentBag<string> stringBag = new ConcurrentBag<string>();

                // Builds one pipe-delimited line per category in parallel, and ConcurrentBag keeps
                // no order, so lines may reach the payload in a different order from the input
                // list.
                Parallel.ForEach(pDealerPriceBookCategory, pc =>
                {
                    // A missing Dealer is sent as 0. For example, ID 5, no Dealer and NetworkID 2
                    // give a line starting "5|0|2|", then the date as "dd MMM yyyy", then creator
                    // ID and type ID.
                    string categoryLine = pc.PriceBookCategoryID + "|" + (pc.Dealer != null ? pc.Dealer.ID : 0) + "|" + pc.NetworkID + "|" + pc.EffectiveDate.ToString("dd MMM yyyy") + "|" + pc.CreatedUserID + "|" + pc.PriceBookTypeID + Environment.NewLine;
                    stringBag.Add(categoryLine);
                });

                // Draining the bag joins every line into one string for compression.
                while(stringBag.TryTake(out cellVal))
                    sb.Append(cellVal);
                
                BusinessObjectOutOfDealerPriceBookCategory objBusinessObjectDealerPriceBookCategory = Common.Common.oWsPriceBookServiceAPI.DealerPriceBookCategorySaveWithCompression(pDealerPriceBookCategory!=null? Model.PriceBook.PriceBookModel.Compress(sb.ToString()):null, Auth_wsPriceBookAPI);
                if (!objBusinessObjectDealerPriceBookCategory.IsError && objBusinessObjectDealerPriceBookCategory.BusinessObjectList != null)
                    return objBusinessObjectDealerPriceBookCategory.BusinessObjectList.ToList();
                else
                    throw new Exception(objBusinessObjectDealerPriceBookCategory.ErrorMessage);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // The flag is restored to the shared oWS client's setting here, not to false as in
                // the list method.
                Common.Common.oWsPriceBookServiceAPI.EnableDecompression = Common.Common.oWS.EnableDecompression;
            }
        }

        public List<ReferenceData> LookUpList()
        {
            try
            {
                // One call fetches the category type, price book type and value list reference
                // sets together.
                return Common.Common.ReferenceDataSelectFromAPI((int)Calritro.Enumerators.ReferenceType.PriceBookCategoryType, (int)Calritro.Enumerators.ReferenceType.PriceBookType, (int)Calritro.Enumerators.ReferenceType.ValueListType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public List<ReferenceData> HistoryLookUpList()
        {
            try
            {
                // Fetches only the history type and value list reference sets.
                return Common.Common.ReferenceDataSelectFromAPI((int)Calritro.Enumerators.ReferenceType.HistoryType,(int)Calritro.Enumerators.ReferenceType.ValueListType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
