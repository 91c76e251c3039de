/*
 * Declares a selling price book product history view. It carries a product ID and name, a category
 * ID, an effective date, an owner string, a category reference list, and lookup and view lists of
 * SellingPriceBookStructure records.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface ISellingPriceBookProductHistoryView : IBaseView,IMessages
    {
        List<ReferenceData> PriceBookCategoryList { get; set; }
        List<SellingPriceBookStructure> SellingPriceBookStructureLookUpList { get; set; }
        List<SellingPriceBookStructure> SellingPriceBookStructureViewList { get; set; }
        int ProductID { get; set; }
        int PriceBookCategoryID { get; set; }
        DateTime EffectiveDate { get; set; }
        string CalritroOwner { get; set; }
    
        string Product { get; set; }
    }
}
