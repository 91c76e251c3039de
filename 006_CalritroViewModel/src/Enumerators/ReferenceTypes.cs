namespace Calritro.Enumerators
{
    /// <summary>
    /// Reference data types the models ask the utility service for
    /// (Common.ReferenceDataSelectFromAPI); each item comes back with its type as DataType, which
    /// the presenters filter on. The screens name the same types in several ways, so one type can
    /// stand under more than one member here (81 is the price book categories, 48 the networks,
    /// 36 the product categories).
    /// </summary>
    public enum ReferenceTypes
    {
        NotSet = 0,
        Network = 48,
        PriceBook = 81,
        PriceBookCategory = PriceBook,
        ProductCategory = 36,
        ProductTypeCategory = ProductCategory,
        ProductDepartment = 37,
        ProductTypeDepartment = ProductDepartment,
        Department = ProductDepartment,
        Supplier = 38,
        ConnectionType = 39,
        IncludeInPriceBook = 82,
        AccountStatus = 83,
        PriceBookProductType = 84,
        PriceBookCopyOption = 85,
        CommissionRule = PriceBookCopyOption,
        PriceBookCopyOptionType = 86,
        PriceBookTransaction = 87,
        Member = PriceBookTransaction,
        ConnectionReason = 88,
        CommissionElementType = 89
    }

    /// <summary>
    /// Reference data types the dealer price book category models ask for.
    /// </summary>
    public enum ReferenceType
    {
        PriceBookCategoryType = ReferenceTypes.PriceBook,
        PriceBookType = 90,
        ValueListType = 91,
        HistoryType = 92
    }
}
