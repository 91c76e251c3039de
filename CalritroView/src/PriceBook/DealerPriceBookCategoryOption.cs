namespace Calritro.View.PriceBook
{
    /// <summary>
    /// Which dealers (or applications) a price book category change applies to, as the category
    /// screens give it in ChangePriceBookCategoryOption: all searched, those belonging to a
    /// category, or those selected. The presenters name the same options in their own words.
    /// </summary>
    public enum DealerPriceBookCategoryOption
    {
        NotSet = 0,
        None = NotSet,
        ByNotSet = NotSet,
        All = 1,
        AllDealerChange = All,
        AllApplications = All,
        ChangeByConfigurationTable = All,
        BelongsTo = 2,
        ChangeFromPriceBookCategory = BelongsTo,
        AllApplicationsInGivenCategory = BelongsTo,
        ChangeByFromCategoryAndBelongTo = BelongsTo,
        Selected = 3
    }
}
