/*
 * Contract for a screen listing an application's price book category records: ApplicationID
 * identifies the application, alongside category reference data and ApplicationPriceBookCategory
 * rows.
 */
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.PriceBook
{
    public interface IApplicationPriceBookCategoryHistoryView : IBaseView, IMessages
    {
        List<ReferenceData> PriceBookCategoryList { get; set; }
        List<ApplicationPriceBookCategory> ApplicationPriceBookCategoryList { get; set; }

        int ApplicationID { get; set; }
    }
}
