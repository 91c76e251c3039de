/*
 * Defines the contract that a combination commission screen implements on top of IBaseView and
 * IMessages. It exposes reference lookup lists, search criteria, the search and view commission
 * lists, the current price book's details, an export file name and ID-to-name pickers. Every
 * member is a read-write property, so the screen holds this state and whatever drives it can both
 * fill it and read it back.
 */
using System;
using System.Collections.Generic;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookCombinationCommissionView : IBaseView, IMessages
    {
        #region Reference Data

        List<ReferenceData> ConnectionTypeLookUpList { get; set; }
        List<ReferenceData> ConnectionTypeViewList { get; set; }
        List<ReferenceData> ProductCategoryLookUpList { get; set; }
        List<ReferenceData> HandsetCategoryViewList { get; set; }
        List<ReferenceData> TariffCategoryViewList { get; set; }
        
        #endregion

        #region Combination commisions

        List<PriceBookCommission> PriceBookCombinationCommissionSearchList { get; set; }
        List<PriceBookCommission> PriceBookCombinationCommissionViewList { get; set; }

        #endregion

        #region Search Criteria

        /// <summary>
        /// These IDs are non-nullable ints, so an unselected category or connection type has to be
        /// carried as some agreed integer value.
        /// </summary>
        int SearchedTariffCategoryID { get; set; }
        int SearchedHandsetCategoryID { get; set; }
        int SearchedConnectionTypeID { get; set; }
        string SearchedTariffName { get; set; }
        string SearchedHandsetName { get; set; }
        bool SearchedIsOnlyActive { get; set; }
        bool PreviousSearchedIsOnlyActive { get; set; }
        /// <summary>
        /// EffectiveFrom is a non-nullable DateTime, so it always holds a date even when none was
        /// chosen.
        /// </summary>
        DateTime EffectiveFrom { get; set; }

        #endregion

        #region PriceBook Details

        int NetworkID { get; set; }
        string NetworkName { get; set; }
        int PriceBookID { get; set; }
        string PriceBookName { get; set; }
        string PriceBookCategoryName { get; set; }
        /// <summary>
        /// These four connection type flags are independent booleans, so nothing in the contract
        /// stops several being true at once.
        /// </summary>
        bool IsNewConnectionTypeSelected { get; set; }
        bool IsUpgradeConnectionTypeSelected { get; set; }
        bool IsMigrationConnectionTypeSelected { get; set; }
        bool IsPrepayConnectionTypeSelected { get; set; }

        #endregion

        string ExportFileName { get; set; }
    
        /// <summary>
        /// Price books, categories and networks by ID, as shown in the screen's pickers.
        /// </summary>
        System.Collections.Generic.Dictionary<int, string> PriceBook { get; set; }
        System.Collections.Generic.Dictionary<int, string> PriceBookCategory { get; set; }
        System.Collections.Generic.Dictionary<int, string> Network { get; set; }
    }
}
