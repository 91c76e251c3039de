namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        /// <summary>
        /// The quantity of the ordered product in stock, which each imported connection row must
        /// not exceed; the stock is the signed-in site's, whichever connection the row names.
        /// </summary>
        private int GetAvailbleProductQuantityInStock(int iProductID, int iConnectionReference)
        {
            return importFileModel.ProductQuantityInStock(iProductID);
        }
    }
}
