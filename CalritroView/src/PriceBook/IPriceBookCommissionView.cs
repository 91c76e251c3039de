/*
 * Declares what a price book commission view exposes. It has lookup and view reference lists for
 * connection types, product departments and product categories, and two lists of
 * PriceBookCommission records. It also carries the searched filter values, the network and price
 * book as separate ID and name pairs, four connection-type flags and an export file name. Three
 * dictionaries map ID to name for price books, categories and networks.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookCommissionView : IBaseView,IMessages
    {
        List<ReferenceData> ConnectionTypeLookUpList { get; set; }
        List<ReferenceData> ConnectionTypeViewList { get; set; }
        List<ReferenceData> ProductDepartmentViewList { get; set; }
        List<ReferenceData> ProductDepartmentLookUpList { get; set; }
        List<ReferenceData> ProductCategoryLookUpList { get; set; }
        List<ReferenceData> ProductCategoryViewList { get; set; }
        List<PriceBookCommission> PriceBookCommissionSearchList { get; set; }
        List<PriceBookCommission> PriceBookCommissionViewList { get; set; }

        bool SearchedIsOnlyActive { get; set; }
        string SearchedProductName { get; set; }
        int SearchedConnectionTypeID { get; set; }
        int SearchedProductCategoryID { get; set; }
        int SearchedProductDepartmentID { get; set; }
        /// <summary>
        /// Not nullable, so an effective date is always present in the contract.
        /// </summary>
        DateTime EffectiveFrom { get; set; }
        int NetworkID { get; set; }
        string NetworkName { get; set; }
        /// <summary>
        /// The ID and the name are separate properties, so nothing declared here keeps them in
        /// step.
        /// </summary>
        int PriceBookID { get; set; }
        string PriceBookName { get; set; }
        string PriceBookCategoryName { get; set; }

        /// <summary>
        /// Four independent booleans, not one enum, so the contract allows any combination,
        /// including none or all four.
        /// </summary>
        bool IsNewConnectionTypeSelected { get; set; }
        bool IsUpgradeConnectionTypeSelected { get; set; }
        bool IsMigrationConnectionTypeSelected { get; set; }
        bool IsPrepayConnectionTypeSelected { get; set; }
        string ExportFileName { get; set; }
    
        /// <summary>
        /// Price books, categories and networks by ID, as shown in the screen's pickers.
        /// </summary>
        System.Collections.Generic.Dictionary<int, string> PriceBook { get; set; }
        /// <summary>
        /// Keyed by int ID, so each ID maps to at most one name; Dictionary.Add throws on a
        /// duplicate key, while the indexer overwrites the existing name.
        /// </summary>
        System.Collections.Generic.Dictionary<int, string> PriceBookCategory { get; set; }
        System.Collections.Generic.Dictionary<int, string> Network { get; set; }
    }
}
