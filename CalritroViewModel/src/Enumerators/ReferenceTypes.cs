namespace Calritro.Enumerators
{
    /// <summary>
    /// Reference data types the models ask the utility service for
    /// (Common.ReferenceDataSelectFromAPI); each item comes back with its type as DataType, which
    /// the presenters filter on. The screens name the same types in several ways, so one type can
    /// stand under more than one member here (81 is the price book categories, 48 the networks and
    /// the members, 36 the product categories, 58 the trackable number formats, 76 the object types, 82 the commission rules, as the
    /// utility service's ReferenceType numbers them).
    /// </summary>
    public enum ReferenceTypes
    {
        NotSet = 0,
        Network = 48,
        Member = Network,
        PriceBook = 81,
        PriceBookCategory = PriceBook,
        ProductCategory = 36,
        ProductTypeCategory = ProductCategory,
        ProductDepartment = 37,
        ProductTypeDepartment = ProductDepartment,
        Department = ProductDepartment,
        Supplier = 38,
        ConnectionType = 39,
        TrackableFormat = 58,
        ObjectType = 76,
        PriceBookCopyOption = 82,
        CommissionRule = PriceBookCopyOption,
        PriceBookTransaction = 83,
        IncludeInPriceBook = 85,
        AccountStatus = 86,
        PriceBookProductType = 87,
        PriceBookCopyOptionType = 88,
        ConnectionReason = 89,
        CommissionElementType = 90
    }

    /// <summary>
    /// Reference data types the dealer price book category models ask for.
    /// </summary>
    public enum ReferenceType
    {
        PriceBookCategoryType = ReferenceTypes.PriceBook,
        PriceBookType = 97,
        ValueListType = 98,
        HistoryType = 99
    }
}
