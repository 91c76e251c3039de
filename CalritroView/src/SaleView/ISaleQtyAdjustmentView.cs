using System;
using System.Data;
using Calritro.View;

namespace Calritro.View.SaleView
{
    /// <summary>
    /// Adjusts quantities and currency on an existing sale order.
    /// </summary>
    public interface ISaleQtyAdjustmentView : IBaseView
    {
        decimal AvailableToSpend { get; set; }
        decimal DeliveryCharge { get; set; }
        decimal DeliveryTax { get; set; }
        decimal SubTotal { get; set; }
        decimal Discount { get; set; }
        decimal Tax { get; set; }
        decimal Total { get; set; }

        DataSet SaleData { get; set; }
        /// <summary>
        /// A copy of the order lines taken before editing, so changes can be compared or undone.
        /// </summary>
        DataTable SaleOrderDetailCopy { get; set; }
        DataTable DTProduct { get; set; }
        /// <summary>
        /// Reverse VAT state from the sale, used together with IsExcludeVAT and VATRule.
        /// </summary>
        int ReverseVATStatus { get; set; }
        DataRow DRCustomer { get; set; }
        bool IsExcludeVAT { get; set; }
        bool VATRule { get; set; }
        /// <summary>
        /// The smallest margin an adjusted line may keep.
        /// </summary>
        decimal MinimumMargin { get; set; }
        
        /// <summary>
        /// The InFC members mirror the base-currency totals after applying ExchangeRate.
        /// </summary>
        bool IsForeignCurrencyDealer { get; set; }
        string CurrencySymbol { get; set; }
        string CurrencyName { get; set; }
        DateTime CurrencyEffectiveDate { get; set; }
        decimal ExchangeRate { get; set; }
        int CurrencyID { get; set; }
        decimal AvailableToSpendInFC { get; set; }
        decimal DeliveryChargeInFC { get; set; }
        decimal SubTotalInFC { get; set; }
        decimal DiscountInFC { get; set; }
        decimal TaxInFC { get; set; }
        decimal TotalInFC { get; set; }
        /// <summary>
        /// Lets the order be edited even when it would normally be locked.
        /// </summary>
        bool IsEditSaleOrderRegardless { get; set; }
        bool IsForeignCurrencySelected { get; set; }
        bool IsQtyAdjusted { get; set; }
        DataTable SaleOrderDetailsTemp { get; set; }
        bool IsEditCurrencyAllowed { get; set; }

        /// <summary>
        /// Records a rate change, with its date and value, that was made during the adjustment.
        /// </summary>
        bool IsExchangeRateChanged { get; set; }
        DateTime ExchangeRateChangeDate { get; set; }
        decimal ExchangeRateChangeValue { get; set; }
    
        /// <summary>
        /// Cuts the quantity of the matching line to fit the available credit and applies it.
        /// </summary>
        void AdjustQtyAndApply(int iProductID, decimal dSellingPrice, int bIsConnectable, int iDispQty, int iCanQty);

        /// <summary>
        /// Sets the exchange rate of the customer's currency, with its effective date; the default
        /// date 1 Jan 1800 keeps the effective date already held. A write-only property with a
        /// parameter, as the screen declares it.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("SetExchangeRate")]
        decimal this[[System.Runtime.InteropServices.Optional, System.Runtime.CompilerServices.DateTimeConstant(567709344000000000)] DateTime EffectiveDate] { set; }
    }
}
