/*
 * Declares a price book search view. It carries the category, network and price book type filter
 * IDs, an effective-from date, a name and three flags. Results come back as a list of service
 * PriceBook objects, alongside category and network reference lists and a separate record count.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookSearchView: IBaseView,IMessages 
	{
        List<ReferenceData> PriceBookCategoryList { get; set; }
        List<Calritro.View.Common.wsPriceBookAPI.PriceBook> PriceBookList { get; set; }
        List<ReferenceData> NetworkList { get; set; }

        int PriceBookCategoryID { get; set; }
        int NetworkID { get; set; }
        DateTime EffectiveFrom { get; set; }
        string PriceBookName { get; set; }
        bool IsOnlyActive { get; set; }
        bool IsEffectiveFrom { get; set; }
        bool IsShowAll { get; set; }
        int PriceBookTypeID { get; set; }
        /// <summary>
        /// Held apart from PriceBookList, so it can differ from PriceBookList.Count; nothing in the
        /// contract ties the two.
        /// </summary>
        int ActualRecordCount { get; set; }
    }
}
