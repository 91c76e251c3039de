namespace Calritro.View.PriceBook
{
    /// <summary>
    /// The kind of price book (PriceBookTypeID): the handset (commission) price books of the price
    /// book set up screen are type 1; the selling price books are type 2.
    /// </summary>
    public enum PriceBookType
    {
        None = 0,
        Handset = 1
    }
}
