namespace Calritro.View.Model
{
    /// <summary>
    /// Reference data types of the dealer price book category screen's pickers, asked for by
    /// DealerPriceBookCategoryModel.LookUpList and filtered on by its presenter.
    /// </summary>
    public enum LookupDataTypes
    {
        PriceBookCategory = Calritro.Enumerators.ReferenceTypes.PriceBook,
        AccountManager = 93,
        DealerCategory = 94,
        Brand = 95
    }
}
