/*
 * Computes a cash-back and kit-fund breakdown from amounts already on the view and writes each
 * result back to another view property. OnFormLoad runs the four calculations in a fixed order,
 * and the last one reads a balance set by an earlier one, so the view must hold its input amounts
 * before OnFormLoad is called.
 */
namespace Calritro.View.Presenter.Sale
{
    using System;

    using Calritro.View.SaleView;

    public class CashBackKitFundBreakDownPresenter
    {
        /// <summary>
        /// This view supplies every input and receives every result; the constructor sets it once.
        /// </summary>
        ICashBackKitFundBreakDownView CashBackKitFundBreakDownView = null;

        public CashBackKitFundBreakDownPresenter(ICashBackKitFundBreakDownView pCashBackKitFundBreakDown)
        {
            CashBackKitFundBreakDownView = pCashBackKitFundBreakDown;
        }

        #region Utilities

        private void CalculateBalanceAfterUtilizedFromPreviousAccountBalance()
        {
            // Example: a previous balance of 500 with 200 utilized leaves 300.
            CashBackKitFundBreakDownView.BalanceAfterUtilizedFromPreviousAccountBalance = CashBackKitFundBreakDownView.CustomerPreviousAccountBalance - CashBackKitFundBreakDownView.UtilizedAmountFromPreviousAccountBalance;
        }

        private void CalculateBalanceAfterUtilizedFromCurrentSaleKitFund()
        {
            CashBackKitFundBreakDownView.BalanceAfterUtilizedAmountFromCurrentSaleKitFund = CashBackKitFundBreakDownView.CurrentSaleKitFund - CashBackKitFundBreakDownView.UtilizedAmountFromCurrentSaleKitFund;
        }

        private void CalculateSaleKitFundBalance()
        {
            CashBackKitFundBreakDownView.SaleKitFundBalance = CashBackKitFundBreakDownView.CurrentSaleKitFund - CashBackKitFundBreakDownView.UtilizedAmountFromCurrentSaleKitFund;
        }

        private void CalculateTotalCashBackKitFundBalance()
        {
            // This reads SaleKitFundBalance, so it is correct only after
            // CalculateSaleKitFundBalance has run. Example: a kit fund of 1000 with 400 utilized
            // and 50 cash back gives 600 + 50 = 650.
            CashBackKitFundBreakDownView.TotalCashBackKitFundBalance = CashBackKitFundBreakDownView.SaleKitFundBalance + CashBackKitFundBreakDownView.SaleCashBack;
        }
        #endregion

        public void OnFormLoad()
        {
            try
            {
                CalculateBalanceAfterUtilizedFromPreviousAccountBalance();
                CalculateBalanceAfterUtilizedFromCurrentSaleKitFund();
                CalculateSaleKitFundBalance();
                CalculateTotalCashBackKitFundBalance();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
