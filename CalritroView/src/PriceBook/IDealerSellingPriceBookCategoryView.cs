/*
 * Selling-price counterpart of IDealerPriceBookCategoryView, with the same employee, customer
 * category and price book category lists, configuration dictionary, dates and selection ints. It
 * drops the network list, NetworkID, SelectedDealerNetworks, the DataTable and
 * ChangeFromPriceBookCategoryID, and exposes results as a DealerPriceBookCategory list instead.
 */
using System;
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsCustomerAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IDealerSellingPriceBookCategoryView : IBaseView, IMessages 
    {
        #region Binding Data Sources
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> EmployeeList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> CustomerCategoryList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> PriceBookCategoryList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> FromPriceBookCategoryList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> ToPriceBookCategoryList { get; set; }
        Dictionary<string, string> ViewConfigurationList { get; set; }
        List<DealerPriceBookCategory> DealerPriceBookCategoryList { get; set; }

        #endregion

        #region Properties

        DateTime EffectiveDate { get; set; }
        DateTime ConfigurationDate { get; set; }

      

        int AccountManagerID { get; set; }
        int DealerCategoryID { get; set; }
        /// <summary>
        /// As in the non-selling view, dealer IDs travel as one string rather than as a list.
        /// </summary>
        string DealerIDs { get; set; }
        int ConfigurationTypeID { get; set; }
        bool IsOnlyActive { get; set; }
        int PriceBookCategoryID { get; set; }
        int ApplyCategoryID { get; set; }
        int BelongToCategoryID { get; set; }
        int ChangePriceBookCategoryOption { get; set; }
        #endregion

    }
}
