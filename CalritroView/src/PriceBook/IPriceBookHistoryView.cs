/*
 * Declares a price book history view with an employee reference list, a list of PriceBookActivity
 * records, one price book ID and an ID-to-name price book dictionary.
 */
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookHistoryView : IBaseView,IMessages
    {
        List<ReferenceData> EmployeeLookUpList { get; set; }
        List<PriceBookActivity> PriceBookHistoryList { get; set; }

        int PriceBookID { get; set; }
    
        System.Collections.Generic.Dictionary<int, string> PriceBook { get; set; }
    }
}
