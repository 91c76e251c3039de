/*
 * Declares the properties a price book commission history view exposes: a product ID, three filter
 * values (category ID, commission element name and effective date), two reference-data lists, and
 * two commission lists that share the PriceBookCommission element type.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookCommissionHistoryView : IBaseView,IMessages
    {
        List<ReferenceData> PriceBookCategoryLookUpList { get; set; }
        List<ReferenceData> PriceBookCommissionElementList { get; set; }
        /// <summary>
        /// Both commission lists hold the same element type, so entries can be assigned from one to
        /// the other without conversion.
        /// </summary>
        List<PriceBookCommission> PriceBookCommissionSearchList { get; set; }
        List<PriceBookCommission> PriceBookCommissionViewList { get; set; }

        int ProductID { get; set; }
        int FilterPriceBookCategoryID { get; set; }
        string FilterCommissionElementName { get; set; }
        /// <summary>
        /// A non-nullable DateTime, so the contract has no null to mean "no date filter"; any such
        /// meaning depends on a value the implementation picks.
        /// </summary>
        DateTime FilterEffectiveDate { get; set; }

        
    }
}
