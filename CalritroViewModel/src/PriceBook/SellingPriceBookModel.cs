using System;
using System.Collections.Generic;
using System.Linq;
using Calritro.View.Common.wsPriceBookAPI;

namespace Calritro.View.Model.PriceBook
{
    /// <summary>
    /// Selling price books: a price book (saved, selected and looked up as in PriceBookModel)
    /// whose products carry selling prices rather than commissions.
    /// </summary>
    public class SellingPriceBookModel : PriceBookModel
    {
        /// <summary>
        /// The products of the selected price book with their selling prices.
        /// </summary>
        public List<SellingPriceBookStructure> PriceBookProductList(PriceBookSelectParam pSelectParam)
        {
            BusinessObjectOutOfSellingPriceBookStructure result = Common.Common.oWsPriceBookServiceAPI.SellingPriceBookProductList(pSelectParam, Auth_wsPriceBookAPI);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }

        /// <summary>
        /// Adds (ObjectState New) and removes (ObjectState Delete) products of a price book.
        /// </summary>
        public List<SellingPriceBookStructure> SellingPriceBookProductSave(List<SellingPriceBookStructure> pSellingPriceBookProductList)
        {
            BusinessObjectOutOfSellingPriceBookStructure result = Common.Common.oWsPriceBookServiceAPI.SellingPriceBookProductSave(pSellingPriceBookProductList.ToArray(), Auth_wsPriceBookAPI);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }
    }
}
