/*
 * Contract for a screen that changes one dealer's price book category: the dealer, network,
 * category and price book type are held as ints, with an effective date and network and category
 * lists to choose from.
 */
using System;
using System.Collections.Generic;
using Calritro.View.Common;

namespace Calritro.View.PriceBook
{
    public interface IDealerPriceBookCategoryChangeView : IBaseView, IMessages 
    {
        #region Binding Data Sources
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> NetworkList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> PriceBookCategoryList { get; set; }
        #endregion

        DateTime EffectiveDate { get; set; }

        int DealerID { get; set; }
        int NetworkID { get; set; }
        int PriceBookCategoryID { get; set; }
        int PriceBookTypeID { get; set; }
    }
}
