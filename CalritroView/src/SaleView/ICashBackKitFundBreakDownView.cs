/*
 * Declares a cash-back and kit-fund breakdown view: a customer name plus decimal amounts for sale
 * cash back, kit-fund balances, amounts used from the previous balance and from the current sale's
 * fund, the balance left after each, and a total.
 */
using Calritro.View;

namespace Calritro.View.SaleView
{
    public interface ICashBackKitFundBreakDownView : IBaseView
    {
        string CustomerName{ get; set; }
        decimal SaleCashBack { get; set; }
        decimal SaleKitFundBalance { get; set; }
        decimal CustomerPreviousAccountBalance { get; set; }
        decimal UtilizedAmountFromPreviousAccountBalance { get; set; }
        /// <summary>
        /// Stored, not derived from the balance minus the utilised amount, so whoever sets these
        /// values must keep them consistent.
        /// </summary>
        decimal BalanceAfterUtilizedFromPreviousAccountBalance { get; set; }
        decimal CurrentSaleKitFund { get; set; }

        decimal UtilizedAmountFromCurrentSaleKitFund { get; set; }
        decimal BalanceAfterUtilizedAmountFromCurrentSaleKitFund { get; set; }

        decimal TotalCashBackKitFundBalance { get; set; }
    }
}
