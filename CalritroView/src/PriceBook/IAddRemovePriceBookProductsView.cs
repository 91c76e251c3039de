/*
 * Contract for a screen that moves products and combinations into and out of a price book; it also
 * inherits LoadForm and the message members. The interface only declares state, so presenters and
 * forms share everything through get/set properties. There are three sides: products in, products
 * not in, and handsets. Each side has search and view lists, reference lists, and text, ID and
 * active-only filter properties. GenerateGridDataSource is the one method that produces something:
 * it turns a PriceBookCommission list into a DataTable for a grid.
 */
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IAddRemovePriceBookProductsView : IBaseView, IMessages
    {
        /// <summary>
        /// The product sides each have a search list and a view list of PriceBookCommission; the
        /// interface does not define how the two relate.
        /// </summary>
        List<PriceBookCommission> ProductsInPriceBookSearchList { get; set; }
        List<PriceBookCommission> ProductsInPriceBookViewList { get; set; }

        List<PriceBookCommission> ProductsNotInPriceBookSearchList { get; set; }
        List<PriceBookCommission> ProductsNotInPriceBookViewList { get; set; }

        /// <summary>
        /// The combination lists add a third, filter-named list between the search list and the
        /// view list, which the product lists lack.
        /// </summary>
        List<PriceBookCommission> CombinationsInPriceBookSearchList { get; set; }
        List<PriceBookCommission> CombinationsInPriceBookFilterList { get; set; }
        List<PriceBookCommission> CombinationsInPriceBookViewList { get; set; }

        List<PriceBookCommission> CombinationsNotInPriceBookSearchList { get; set; }
        List<PriceBookCommission> CombinationsNotInPriceBookFilterList { get; set; }
        List<PriceBookCommission> CombinationsNotInPriceBookViewList { get; set; }

        /// <summary>
        /// Added-from reference data for the three sides; each side also has a matching int filter
        /// ID further down.
        /// </summary>
        List<Common.wsUtilityAPI.ReferenceData> ProductsInAddedFrom { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> ProductsNotInAddedFrom { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> HandsetsAddedFrom { get; set; }

        List<Common.wsUtilityAPI.ReferenceData> ProductInDepartmentViewList { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> ProductNotInDepartmentViewList { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> HandsetDepartmentViewList { get; set; }
        /// <summary>
        /// A department lookup list with no in, not-in or handset prefix sits beside the per-side
        /// department view lists; the category group below follows the same pattern.
        /// </summary>
        List<Common.wsUtilityAPI.ReferenceData> ProductDepartmentLookUpList { get; set; }

        List<Common.wsUtilityAPI.ReferenceData> ProductInCategoryViewList { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> ProductNotInCategoryViewList { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> HandsetCategoryViewList { get; set; }
        List<Common.wsUtilityAPI.ReferenceData> ProductCategoryLookUpList { get; set; }

        List<int> AddedProductList { get; set; }
        List<int> RemovedProductList { get; set; }

        /// <summary>
        /// Name and code text filters; handsets get a name filter but no code filter.
        /// </summary>
        string ProductsNotInNameFiler { get; set; }
        string ProductsInNameFiler { get; set; }
        string HandsetNameFiler { get; set; }
        string ProductsNotInCodeFiler { get; set; }
        string ProductsInCodeFiler { get; set; }

        /// <summary>
        /// Int filter IDs, one per side, for category, department and added-from. The handset
        /// members end in Filter while the product members end in Filer, so a search by one
        /// spelling misses the others.
        /// </summary>
        int ProductsNotInCategoryIDFiler { get; set; }
        int ProductsInCategoryIDFiler { get; set; }
        int HandsetCategoryIDFilter { get; set; }

        int ProductsNotInDepartmentIDFiler { get; set; }
        int ProductsInDepartmentIDFiler { get; set; }
        int HandsetDepartmentIDFilter { get; set; }

        int ProductsNotInAddedIDFiler { get; set; }
        int ProductsInAddedIDFiler { get; set; }
        int HandsetAddedIDFilter { get; set; }

        /// <summary>
        /// Active-only flags, one per side, following the same Filer/Filter split.
        /// </summary>
        bool IsProductsNotInIsOnlyActiveFiler { get; set; }
        bool IsProductsInIsOnlyActiveFiler { get; set; }
        bool IsHandsetOnlyActiveFilter { get; set; }

        int PriceBookID { get; set; }
        int SelectedProductID { get; set; }
        bool IsAllCombinationsLoaded { get; set; }
    
        /// <summary>
        /// Price books, categories and networks by ID, as shown in the screen's pickers.
        /// </summary>
        System.Collections.Generic.Dictionary<int, string> PriceBook { get; set; }
        System.Collections.Generic.Dictionary<int, string> PriceBookCategory { get; set; }
        System.Collections.Generic.Dictionary<int, string> Network { get; set; }
        System.DateTime EffectiveFrom { get; set; }
        /// <summary>
        /// Builds a DataTable from PriceBookCommission rows, with a table name and two flags passed
        /// to the implementer; unlike the selling-price variant, it takes a handset flag.
        /// </summary>
        System.Data.DataTable GenerateGridDataSource(System.Collections.Generic.List<PriceBookCommission> lData, string strTable, bool bHandset, bool bIsSelect);
    }
}
