/*
 * Declares a copy-options view with a price book category list, a commission rule list and one
 * flag that chooses whether existing commission is copied.
 */
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookCopyOptionsView: IBaseView,IMessages 
	{
        List<ReferenceData> PriceBookCategoryList { get; set; }
        List<ReferenceData> CommissionRuleList { get; set; }
        bool IsCopyExistingCommission { get; set; }
    }
}
