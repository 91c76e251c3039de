/*
 * Contract for a screen that adds products to and removes them from a selling price book, using
 * SellingPriceBookStructure rows where IAddRemovePriceBookProductsView uses PriceBookCommission.
 * It keeps only the in and not-in product sides, with no combination or handset lists, and it adds
 * supplier lookups and supplier filter IDs. IsProductsSaved and GetAll are members the commission
 * version lacks; GetAll returns the controls of a given Type under a root control. As in the
 * sibling interface, all state is shared through get/set properties and GenerateGridDataSource
 * turns rows into a DataTable.
 */
using System.Collections.Generic;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common;

namespace Calritro.View.PriceBook
{
    public interface IAddRemoveSellingPriceBookProductsView : IBaseView, IMessages
    {
        List<SellingPriceBookStructure> ProductsInPriceBookSearchList { get; set; }
        List<SellingPriceBookStructure> ProductsInPriceBookViewList { get; set; }

        List<SellingPriceBookStructure> ProductsNotInPriceBookSearchList { get; set; }
        List<SellingPriceBookStructure> ProductsNotInPriceBookViewList { get; set; }

        List<ReferenceData> ProductsInAddedFrom { get; set; }
        List<ReferenceData> ProductsNotInAddedFrom { get; set; }

        List<ReferenceData> ProductInDepartmentViewList { get; set; }
        List<ReferenceData> ProductNotInDepartmentViewList { get; set; }
        List<ReferenceData> ProductDepartmentLookUpList { get; set; }

        List<ReferenceData> ProductInCategoryViewList { get; set; }
        List<ReferenceData> ProductNotInCategoryViewList { get; set; }
        List<ReferenceData> ProductCategoryLookUpList { get; set; }

        /// <summary>
        /// Supplier lists follow the same triple as department and category: an in view list, a
        /// not-in view list and a shared lookup list.
        /// </summary>
        List<ReferenceData> ProductInSupplierViewList { get; set; }
        List<ReferenceData> ProductNotInSupplierViewList { get; set; }
        List<ReferenceData> ProductSupplierLookUpList { get; set; }
        List<int> AddedProductList { get; set; }
        List<int> RemovedProductList { get; set; }

        string ProductsNotInNameFiler { get; set; }
        string ProductsInNameFiler { get; set; }


        int ProductsNotInCategoryIDFiler { get; set; }
        int ProductsInCategoryIDFiler { get; set; }


        int ProductsNotInDepartmentIDFiler { get; set; }
        int ProductsInDepartmentIDFiler { get; set; }

        /// <summary>
        /// Supplier filter IDs, one per side, match the supplier lists above.
        /// </summary>
        int ProductsNotInSupplierIDFiler { get; set; }
        int ProductsInSupplierIDFiler { get; set; }

        int ProductsNotInAddedIDFiler { get; set; }
        int ProductsInAddedIDFiler { get; set; }

        bool IsProductsNotInIsOnlyActiveFiler { get; set; }
        bool IsProductsInIsOnlyActiveFiler { get; set; }

        int PriceBookID { get; set; }
        int SelectedProductID { get; set; }
        bool IsProductsSaved { get; set; }
    
        /// <summary>
        /// Price books, categories and networks by ID, as shown in the screen's pickers.
        /// </summary>
        System.Collections.Generic.Dictionary<int, string> PriceBook { get; set; }
        System.Collections.Generic.Dictionary<int, string> PriceBookCategory { get; set; }
        System.DateTime EffectiveFrom { get; set; }
        /// <summary>
        /// Takes no handset flag, which matches the absence of handset lists in this view.
        /// </summary>
        System.Data.DataTable GenerateGridDataSource(System.Collections.Generic.List<SellingPriceBookStructure> lData, string strTable, bool bIsSelect);
        /// <summary>
        /// Returns the controls found for a root control and a Type as an IEnumerable; whether it
        /// searches nested children is left to the implementer.
        /// </summary>
        System.Collections.Generic.IEnumerable<System.Windows.Forms.Control> GetAll(System.Windows.Forms.Control control, System.Type type);
    }
}
