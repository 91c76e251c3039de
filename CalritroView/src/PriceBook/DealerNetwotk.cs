/*
 * A mutable pair of a network ID and a dealer ID, both zero until set;
 * IDealerPriceBookCategoryView keeps a list of these pairs.
 */
namespace Calritro.View.PriceBook
{
    public class DealerNetwotk
    {
        int _NetworkID;

        public int NetworkID
        {
            get { return _NetworkID; }
            set { _NetworkID = value; }
        }
        int _DealerID;

        public int DealerID
        {
            get { return _DealerID; }
            set { _DealerID = value; }
        }
    }
}
