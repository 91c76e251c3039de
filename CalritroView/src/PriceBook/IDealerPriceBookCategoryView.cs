/*
 * Contract for a screen that assigns price book categories to dealers. It combines dealer
 * selection criteria (account manager, dealer category, active-only and network) with the change
 * to apply (configuration type, apply and belong-to categories, change option and from-category).
 * Dealers appear both as a DealerIDs string and as SelectedDealerNetworks, a list of dealer and
 * network pairs, and results appear as the DealerPriceBookDT table.
 */
using System;
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsCustomerAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IDealerPriceBookCategoryView : IBaseView, IMessages 
    {
        #region Binding Data Sources
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> NetworkList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> EmployeeList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> CustomerCategoryList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> PriceBookCategoryList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> FromPriceBookCategoryList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> ToPriceBookCategoryList { get; set; }
        Dictionary<string, string> ViewConfigurationList { get; set; }

        /// <summary>
        /// Each entry pairs a dealer with a network, so the same dealer can appear once for each
        /// network.
        /// </summary>
        List<DealerNetwotk> SelectedDealerNetworks { get; set; }
        #endregion

        #region Properties

        DateTime EffectiveDate { get; set; }
        DateTime ConfigurationDate { get; set; }

        System.Data.DataTable DealerPriceBookDT { get; set; }

        int AccountManagerID { get; set; }
        int DealerCategoryID { get; set; }
        /// <summary>
        /// Dealer IDs are held as a single string, unlike the int IDs beside them; the implementer
        /// decides the string's format.
        /// </summary>
        string DealerIDs { get; set; }
        int ConfigurationTypeID { get; set; }
        bool IsOnlyActive { get; set; }
        int NetworkID { get; set; }
        int PriceBookCategoryID { get; set; }
        int ApplyCategoryID { get; set; }
        int BelongToCategoryID { get; set; }
        int ChangePriceBookCategoryOption { get; set; }
        /// <summary>
        /// Has no counterpart in the selling-price variant of this view.
        /// </summary>
        int ChangeFromPriceBookCategoryID { get; set; }
        #endregion

    }
}
