namespace Calritro.View.PriceBook
{
    /// <summary>
    /// Connection types of a commission (new connection, prepay, upgrade, migration), as the
    /// connection type pickers of the price book screens list them; 0 is none chosen. The
    /// presenters also name it ConnectionTypeEnum and hb_ConnectionReason.
    /// </summary>
    public enum ConnectionType
    {
        NotSet = 0,
        New = 1,
        NewConnection = New,
        Prepay = 2,
        Upgrade = 3,
        Migration = 4
    }

    /// <summary>
    /// Elements of a commission structure: the full commission, the part paid in advance and the
    /// validation element.
    /// </summary>
    public enum hb_CommissionElementType
    {
        FullCommission = 1,
        AdvanceCommission = 2,
        Validation = 3
    }

    public enum hb_CommissionMarginType
    {
        Fixed = 1
    }

    public enum hb_CommissionOwnerType
    {
        Header = 1
    }

    /// <summary>
    /// How a commission structure row is searched: broken down by element.
    /// </summary>
    public enum hb_SearchType
    {
        is_Breakdown = 1
    }

    /// <summary>
    /// State of a commission structure row against the network's connection types.
    /// </summary>
    public enum obhb_Statuses
    {
        NotSynchronized = 1,
        NotAddedToConnectionType = 2
    }

    /// <summary>
    /// Commission rules of the price book screens; prepaid handsets take no Value commission,
    /// and the network based rule is not offered on the set up screen.
    /// </summary>
    public enum CommissionRule
    {
        Value = 1,
        NetworkBased = 2
    }

    public enum ProductCategory
    {
        NotSet = 0
    }

    public enum AddRemovePriceBookProductsFilterEnum
    {
        SearchInProduct = 1,
        SearchInProductCombination = 2,
        SearchInHandset = 3
    }

    /// <summary>
    /// Whether a selling price row read from a file is valid to save.
    /// </summary>
    public enum TypeList
    {
        Valid = 1,
        Invalid = 2
    }

    public enum ObjectStatus
    {
        Active = 1,
        Inactive = 2
    }

    /// <summary>
    /// Stored import/export templates (ImportExportTemplates.ObjectID) that the price book
    /// screens fill; template 1 is the product import template.
    /// </summary>
    public enum ImportExportTemplateEnum
    {
        ProductCommissionExcelTemplate = 2,
        ExportSellingPriceBook = 3,
        PriceBookCommission = 4
    }
}
