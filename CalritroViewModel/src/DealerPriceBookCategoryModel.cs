using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Model
{
    /// <summary>
    /// The price book category each dealer uses per network from an effective date. Listing and
    /// saving are those of DealerSellingPriceBookCategoryModel (the rows carry their price book
    /// type); the lookups are the ones the dealer category screens filter.
    /// </summary>
    public class DealerPriceBookCategoryModel : DealerSellingPriceBookCategoryModel
    {
        public new List<ReferenceData> LookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)LookupDataTypes.AccountManager, (int)LookupDataTypes.DealerCategory, (int)LookupDataTypes.Brand, (int)LookupDataTypes.PriceBookCategory);
        }

        public new List<ReferenceData> HistoryLookUpList()
        {
            return Common.Common.ReferenceDataSelectFromAPI((int)Calritro.Enumerators.ReferenceTypes.Network, (int)ReferenceType.PriceBookCategory, (int)ReferenceType.Distributors);
        }
    }
}
