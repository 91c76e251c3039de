/*
 * Contract for a price book category set-up screen holding the full category list and a separate
 * list of changed entries; unlike its siblings, it extends IServiceBaseView.
 */
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookCategorySetUpView : IServiceBaseView
    {
        List<PriceBookCategory> PriceBookCategoryList { get; set; }
        List<PriceBookCategory> ChangedPriceBookCategoryList { get; set; }
    }
}
