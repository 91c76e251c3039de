/*
 * Declares a selling price book setup view. It carries lookup and view reference lists for
 * departments, categories and suppliers, a SellingPriceBookStructure list, and a list of changed
 * structures. It also holds a searched PriceBook, an edited PriceBook, scalar book fields, search
 * filters and an export file name. Its methods let other views initialise, load a copy, save,
 * delete and apply common margin values.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface ISellingPriceBookSetupView : IBaseView, IMessages
    {
        List<ReferenceData> PriceBookCategoryList { get; set; }
        List<ReferenceData> ProductDepartmentViewList { get; set; }
        List<ReferenceData> ProductDepartmentLookUpList { get; set; }
        List<ReferenceData> ProductCategoryViewList { get; set; }
        List<ReferenceData> ProductCategoryLookUpList { get; set; }
        List<ReferenceData> ProductSupplierViewList { get; set; }
        List<ReferenceData> ProductSupplierLookUpList { get; set; }
        List<SellingPriceBookStructure> SellingPriceBookStructureList { get; set; }
        /// <summary>
        /// Same element type as SellingPriceBookStructureList, so changed rows can be put here
        /// without conversion.
        /// </summary>
        List<SellingPriceBookStructure> ChangedPriceBookStructureList { get; set; }

        Calritro.View.Common.wsPriceBookAPI.PriceBook SearchedCredentials { get; set; }
        Calritro.View.Common.wsPriceBookAPI.PriceBook PriceBook { get; set; }

        DateTime EffectiveDate { get; set; }
        int PriceBookCategoryID { get; set; }
        string PriceBookCategoryName { get; set; }
        string PriceBookName { get; set; }
        bool IsActive { get; set; }
        bool IsPublished { get; set; }
        int SearchDepartmentID { get; set; }
        int SearchProductCategoryID { get; set; }
        int SearchSupplierID { get; set; }
        bool IsIgnoreSaveConfirmations { get; set; }
        string ExportFileName { get; set; }
    
        System.Collections.Generic.List<int> PriceBookIDs { get; set; }

        /// <summary>
        /// Screen actions that other screens (search, copy options) start on this one.
        /// </summary>
        void Initialize();
        /// <summary>
        /// bIsLoadDefaultPrice defaults to false, so LoadCopyPriceBook(id) behaves as
        /// LoadCopyPriceBook(id, false). Optional defaults are compiled into each call site, so
        /// changing the default only reaches callers once they are recompiled.
        /// </summary>
        void LoadCopyPriceBook(int iPriceBookID, bool bIsLoadDefaultPrice = false);
        /// <summary>
        /// IsCopySave defaults to false, so a plain SavePriceBook() call is a non-copy save; the
        /// same call-site compiling of the default applies.
        /// </summary>
        bool SavePriceBook(bool IsCopySave = false);
        bool DeletePriceBook();
        /// <summary>
        /// The margin type is a bare int and the margin a decimal, so the contract does not limit
        /// which type codes may be passed.
        /// </summary>
        void ApplyCommonValues(int iMarginType, decimal dMargin, bool bIsExpanded, bool bShowConfirmation);
    }
}
