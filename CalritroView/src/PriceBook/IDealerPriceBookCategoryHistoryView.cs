/*
 * Contract for a screen showing a dealer's price book category history by network and price book
 * type. The history is exposed both as a DataTable and as a DealerPriceBookCategory list, next to
 * network and category reference lists.
 */
using System.Collections.Generic;
using System.Data;
using Calritro.View.Common;

namespace Calritro.View.PriceBook
{
    public interface IDealerPriceBookCategoryHistoryView : IBaseView, IMessages 
    {
        /// <summary>
        /// DealerID is a string here, while the change view types it as int.
        /// </summary>
        string DealerID { get; set; }
        int NetworkID { get; set; }
        int PriceBookTypeID { get; set; }

        #region Binding Data Sources
        DataTable DealerPriceBookCategoryHistoryDT { get; set; }

        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> NetworkList { get; set; }
        List<Calritro.View.Common.wsUtilityAPI.ReferenceData> PriceBookCategoryList { get; set; }
        List<Calritro.View.Common.wsPriceBookAPI.DealerPriceBookCategory> DealerPriceBookCategoryList { get; set; }

        #endregion
    
        string DealerName { get; set; }
        /// <summary>
        /// A list of selected network IDs sits beside the single NetworkID, and
        /// IsSelectFirstNetwork is a separate flag, so implementers must keep the three consistent.
        /// </summary>
        System.Collections.Generic.List<int> SelectedNetworkIDList { get; set; }
        bool IsSelectFirstNetwork { get; set; }
    }
}
