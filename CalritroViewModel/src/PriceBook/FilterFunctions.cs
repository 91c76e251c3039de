namespace Calritro.View.Model.PriceBook
{
    /// <summary>
    /// The product lists the add/remove selling price book products screen filters: the products
    /// in the price book or those not in it.
    /// </summary>
    public enum FilterFunctions
    {
        ProductsIn = 1,
        ProductsNotIn = 2
    }
}
