using System;
using Calritro.View;

namespace Calritro.View.SaleView
{
    /// <summary>
    /// Manual adjustment of a customer's kit fund, recorded against a credit note.
    /// </summary>
    public interface IKitFundAdjustmentView : IBaseView
    {
        string CreditNoteReference { get; set; }
        int CustomerID { get; set; }
        DateTime AdjustmentDate { get; set; }
        decimal CurrentKitFund { get; set; }
        /// <summary>
        /// The withVat members are gross figures worked out from KitFundVatRate.
        /// </summary>
        decimal CurrentKitFundwithVat { get; set; }
        decimal KitFundAdjustment { get; set; }
        /// <summary>
        /// Equals CurrentKitFund plus KitFundAdjustment, and a negative adjustment reduces the
        /// fund.
        /// </summary>
        decimal KitFundAfterAdjustment { get; set; }
        decimal KitFundAfterAdjustmentwithVat { get; set; }
        decimal KitFundVatRate { get; set; }
        int ChannelID { get; set; }
    
        /// <summary>
        /// The customer's row, with the screen's display options; a property with parameters, as
        /// the screen declares it.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("SaleCustomer")]
        System.Data.DataRow this[bool SetCv2Avs = true, bool bDisplayDefaultDeliveryAddress = true, bool bDisplayDefaultInvoiceAddress = true] { get; set; }
    }
}
