/*
 * Contract for a screen that changes an application's price book category. It holds from and to
 * category lists, existing ApplicationPriceBookCategory rows, effective and configuration dates,
 * and int selections for the configuration type, the apply and belong-to categories and a change
 * option.
 */
using System;
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IApplicationPriceBookCategoryView : IBaseView, IMessages
    {
        List<Common.wsUtilityAPI.ReferenceData> FromPriceBookCategoryList { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> ToPriceBookCategoryList { get; set; }
        /// <summary>
        /// Keyed by string, unlike the int-keyed dictionaries in the product views.
        /// </summary>
        Dictionary<string, string> ViewConfigurationList { get; set; }
        List<ApplicationPriceBookCategory> ApplicationPriceBookCategoryList { get; set; }

        DateTime EffectiveDate { get; set; }
        DateTime ConfigurationDate { get; set; }
      
        int ConfigurationTypeID { get; set; }
        int ApplyCategoryID { get; set; }
        int BelongToCategoryID { get; set; }
        int ChangePriceBookCategoryOption { get; set; }
    }
}
