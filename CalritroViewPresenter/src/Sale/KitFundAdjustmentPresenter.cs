/*
 * Drives a kit-fund adjustment form. Loading a customer fetches that customer's current kit fund
 * through the model, leaving the adjustment field recalculates the adjusted totals on the view,
 * and saving writes the adjustment through the model and resets the form. A result object created
 * on each customer load carries the customer ID into the model and brings the fund values back
 * out. Save reuses that object, so OnLoadCustomer must run before OnSave has anything to write.
 */
namespace Calritro.View.Presenter.Sale
{
    using System;
    
    using Calritro.View.Model.Sale;
    using Calritro.View.SaleView;

    public class KitFundAdjustmentPresenter
    {
        IKitFundAdjustmentView kitFundAdjustmentView = null;

        KitFundAdjustmentModel kitFundAdjustmentModel = null;

        /// <summary>
        /// This is replaced with a new instance on every customer load, including the reload after
        /// each save, and stays null until the first load.
        /// </summary>
        KitFundAdjustmentResult savedKitFundAdjustment = null;

        public KitFundAdjustmentPresenter(IKitFundAdjustmentView pKitFundAdjustmentView)
        {
            kitFundAdjustmentView = pKitFundAdjustmentView;

            kitFundAdjustmentModel = new KitFundAdjustmentModel();
        }

        public void OnFormLoad()
        {
            try
            {
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void OnLoadCustomer()
        {
            try
            {
                GetCustomerCurrentKitFund();
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Both calculations add to CurrentKitFund and CurrentKitFundwithVat, so they rely on
        /// OnLoadCustomer having put those values on the view.
        /// </summary>
        public void OnLeaveKitFundAdjustment()
        {
            CalculateKitFundAfterAdjustment();
            CalculateKitFundAfterAdjustmentwithVat();
        }

        public bool OnSave()
        {
            try
            {
                return Save();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return true;
        }

        #region KitFundAdjustmentView Methods

        private void GetCustomerCurrentKitFund()
        {
            try
            {
                savedKitFundAdjustment = new KitFundAdjustmentResult();

                savedKitFundAdjustment.CustomerID = kitFundAdjustmentView.CustomerID;

                // The fund values copied to the view below are read from this same object after
                // the call, so the model fills them in place.
                kitFundAdjustmentModel.GetCustomerCurrentKitFund(savedKitFundAdjustment);

                kitFundAdjustmentView.CurrentKitFund      = savedKitFundAdjustment.CurrentKitFund;
                kitFundAdjustmentView.CurrentKitFundwithVat = savedKitFundAdjustment.CurrentKitFundwithVat;
            }

            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void CalculateKitFundAfterAdjustment()
        {
            kitFundAdjustmentView.KitFundAfterAdjustment = kitFundAdjustmentView.CurrentKitFund + kitFundAdjustmentView.KitFundAdjustment;
        }


        private void CalculateKitFundAfterAdjustmentwithVat()
        {
            // The adjustment is grossed up by the VAT rate before it is added, multiplying before
            // dividing. Example: an adjustment of 100 at rate 20 gives 100 × 120 / 100 = 120, so a
            // current 240 with VAT becomes 360.
            kitFundAdjustmentView.KitFundAfterAdjustmentwithVat = kitFundAdjustmentView.CurrentKitFundwithVat + (kitFundAdjustmentView.KitFundAdjustment * (100 + kitFundAdjustmentView.KitFundVatRate) / 100);
        }

        private bool Save()
        {
            try
            {
                if (savedKitFundAdjustment != null)
                {
                    // View values overwrite the fields on the object from the last load, which
                    // still carries that load's CustomerID and fund values.
                    savedKitFundAdjustment.AdjustmentDate = kitFundAdjustmentView.AdjustmentDate;
                    savedKitFundAdjustment.CurrentKitFund = kitFundAdjustmentView.CurrentKitFund;
                    savedKitFundAdjustment.KitFundAdjustment = kitFundAdjustmentView.KitFundAdjustment;
                    savedKitFundAdjustment.KitFundAfterAdjustment = kitFundAdjustmentView.KitFundAfterAdjustment;

                    savedKitFundAdjustment.ChannelID = kitFundAdjustmentView.ChannelID;
                    savedKitFundAdjustment.CustomerID = kitFundAdjustmentView.CustomerID;

                    kitFundAdjustmentModel.Save(savedKitFundAdjustment);

                    // This is read before the reload below, because GetCustomerCurrentKitFund
                    // replaces savedKitFundAdjustment with a new object.
                    kitFundAdjustmentView.CreditNoteReference = savedKitFundAdjustment.CreditNoteReference;

                    // This reloads the current fund values from the model for the same customer
                    // before the input fields are cleared.
                    GetCustomerCurrentKitFund();

                    // Refresh form
                    kitFundAdjustmentView.KitFundAdjustment = 0;
                    kitFundAdjustmentView.KitFundAfterAdjustment = 0;
                    kitFundAdjustmentView.KitFundAfterAdjustmentwithVat = 0;
                    kitFundAdjustmentView.AdjustmentDate = DateTime.Now;

                    // Success means the model set a credit note reference other than the empty
                    // string on the saved result.
                    return kitFundAdjustmentView.CreditNoteReference != string.Empty;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return true;
        }
        
        #endregion
    }
}
