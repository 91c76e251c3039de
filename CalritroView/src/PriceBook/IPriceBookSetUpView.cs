/*
 * Declares a price book setup view. Reference lists feed categories, networks, departments,
 * connection types, element types and commission rules. Three PriceBookCommissionStructure lists
 * hold the network elements, the current structure and the changed entries. Two PriceBook objects
 * sit beside scalar fields for the book being edited and for a copy being made. Parameterless and
 * flag-taking methods let other views start initialise, load, save, delete, apply and copy actions
 * here.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.PriceBook
{
    public interface IPriceBookSetUpView : IBaseView, IMessages
    {
        List<ReferenceData> PriceBookCategoryList { get; set; }
        List<ReferenceData> NetworkList { get; set; }
        List<ReferenceData> ProductDepartmentViewList { get; set; }
        List<ReferenceData> ProductDepartmentLookUpList { get; set; }
        List<ReferenceData> ConnectionTypeViewList { get; set; }
        List<ReferenceData> ConnectionTypeLookUpList { get; set; }
        List<ReferenceData> ProductCategoryList { get; set; }
        List<ReferenceData> ElementTypeList { get; set; }
        List<ReferenceData> CommissionRuleList { get; set; }
        List<ReferenceData> CommissionRuleApplyList { get; set; }
        List<ReferenceData> ProductCategoryViewList { get; set; }
        List<ReferenceData> ProductCategoryLookUpList { get; set; }
        List<ReferenceData> MappingNetworkCommissionElementList { get; set; }
        List<PriceBookCommissionStructure> NetworkCommissionElementList { get; set; }
        List<PriceBookCommissionStructure> CommissionStructureElementList { get; set; }
        /// <summary>
        /// Same element type as CommissionStructureElementList, so changed entries can be taken
        /// straight from the main list.
        /// </summary>
        List<PriceBookCommissionStructure> ChangedCommissionStructureElementList { get; set; }

        /// <summary>
        /// Both properties are the same service PriceBook type; the contract sets no link between
        /// the searched one and the one being edited.
        /// </summary>
        Calritro.View.Common.wsPriceBookAPI.PriceBook SearchedCredentials { get; set; }
        Calritro.View.Common.wsPriceBookAPI.PriceBook PriceBook { get; set; }

        DateTime EffectiveDate { get; set; }
        int NetworkID { get; set; }
        int PriceBookCategoryID { get; set; }
        string PriceBookName { get; set; }
        bool IsActive { get; set; }
        bool IsPublished { get; set; }
        int SearchDepartmentID { get; set; }
        int SearchConnectionTypeID { get; set; }
        bool IsIgnoreSaveConfirmations { get; set; }

        /// <summary>
        /// A separate value from the iPriceBookID that LoadCopyPriceBook takes; nothing declared
        /// here ties the two together.
        /// </summary>
        int CopyPriceBookID { get; set; }
        int ProductCategoryID { get; set; }

        int SearchProductCategoryID { get; set; }

        bool IsNewConnectionTypeSelected { get; set; }
        bool IsUpgradeConnectionTypeSelected { get; set; }
        bool IsMigrationConnectionTypeSelected { get; set; }
        bool IsPrepayConnectionTypeSelected { get; set; }
        /// <summary>
        /// Spelled as declared; implementations and callers must match this exact name.
        /// </summary>
        bool IsFillterByOption { get; set; }
    
        /// <summary>
        /// The price books chosen on the screen, and the copy being made of one.
        /// </summary>
        System.Collections.Generic.List<int> PriceBookIDs { get; set; }
        System.Collections.Generic.List<int> SelectedPriceBookIDs { get; set; }
        string CopyPriceBookName { get; set; }
        int CopyPriceBookCategoryID { get; set; }
        System.DateTime CopyPriceBookEffectiveDate { get; set; }

        /// <summary>
        /// Screen actions that other screens (search, copy options) start on this one.
        /// </summary>
        void Initialize();
        /// <summary>
        /// Takes the ID as an argument rather than reading CopyPriceBookID, so a caller may load a
        /// copy without setting that property first.
        /// </summary>
        void LoadCopyPriceBook(int iPriceBookID);
        /// <summary>
        /// Save and delete return bool, so callers can branch on the outcome. Unlike the selling
        /// setup view's SavePriceBook, this save takes no IsCopySave argument.
        /// </summary>
        bool SavePriceBook();
        bool DeletePriceBook();
        /// <summary>
        /// The margin is a double here, but ISellingPriceBookSetupView.ApplyCommonValues takes a
        /// decimal; moving a value between them needs an explicit cast, and double to decimal can
        /// lose or round digits.
        /// </summary>
        void ApplyCommonValues(int iRetentionRuleID, double dCommissionMargin, bool bIsExpanded, bool bShowConfirmation);
        bool CopyPriceBookCommission(bool IsCopyExistingCommission);
        /// <summary>
        /// Takes the same flag as CopyPriceBookCommission but returns an int rather than a bool, so
        /// callers get a number instead of a pass or fail result.
        /// </summary>
        int CopyPriceBookExistingCommission(bool IsCopyExistingCommission);
    }
}
