/*
 * Adjusts sale-order line quantities on the view's SaleOrderDetailCopy table, a working copy of
 * the lines in SaleData's tblSaleOrderDetail, so that the order fits the dealer's available spend.
 * Checking a line removes units until the total minus the removed amount is within
 * AvailableToSpend, and unchecking restores the quantity from the order data. Each of these
 * changes recomputes that line's achieved and minimum GP. CalculateTotal re-derives each line's
 * tax, including a reverse VAT rule with a session tax rate, and sums the subtotal, discount, tax
 * and total, with foreign-currency figures when they apply. ExecuteQtyAdjustments writes the
 * reduced quantities back to the order lines, deleting zeroed lines and trimming manual warehouse
 * allocation rows.
 */
using System;
using System.Data;
using Calritro.View.SaleView;
using Calritro.View.Common;
using System.Linq;
using System.Globalization;

namespace Calritro.View.Presenter.Sale
{
    /// <summary>
    /// Contains the business logic for form SaleQtyAdjustment.
    /// </summary>
    public class SaleQtyAdjustmentPresenter
    {
        private ISaleQtyAdjustmentView view = null;
        /// <summary>
        /// Constructor for setting the view.
        /// </summary>
        /// <param name="pView">Passed form view object.</param>
        public SaleQtyAdjustmentPresenter(ISaleQtyAdjustmentView pView)
        {
            view = pView;
        }

        /// <summary>
        /// Adjusts the qty on the checking of checkbox.
        /// </summary>
        /// <param name="iProductID">Product ID.</param>
        /// <param name="dSellingPrice">Selling price.</param>
        /// <param name="bIsConnectable">Flag telling its connectable</param>
        /// <param name="iDispQty">Dispatch qty in case of edit mode</param>
        /// <param name="iCanQty">Canceled qty in case of edit mode</param>
        private void AdjustQty(int iProductID, decimal dSellingPrice, int bIsConnectable, int iDispQty, int iCanQty)
        {
            try
            {
                // Rows are matched by product, price and connectable flag; only the first match is
                // adjusted. The price is put into the filter text in invariant format.
                DataRow[] drAdjustment = view.SaleOrderDetailCopy.Select("ProductID=" + iProductID + " and SellingPrice=" + dSellingPrice.ToString(CultureInfo.InvariantCulture) + " and  bIsConnectable=" + bIsConnectable + "");
                // Only the first line matching product, price and connectable flag is adjusted;
                // with no match nothing changes, not even the check state.
                if (drAdjustment.Length > 0)
                {
                    // Lines with a zero or negative price are left untouched, so their bSelect
                    // flag is not set.
                    if (decimal.Parse(drAdjustment[0]["SellingPrice"].ToString()) > 0)
                    {
                        int iAdjustableQty = 0;
                        int iReduceQty = 0;
                        // In edit mode the dispatched and canceled units are held back from
                        // reduction; otherwise nothing is held back and iReduceQty stays 0.
                        if (view.IsEditSaleOrderRegardless)
                        {
                            iAdjustableQty = iDispQty;
                            iReduceQty = iCanQty;
                        }
                        else
                        {
                            iAdjustableQty = 0;
                        }
                        // Example: quantity 10 with 3 dispatched and 2 canceled leaves at most 5
                        // units that can be removed.
                        int iAdjustmentQty = int.Parse(drAdjustment[0]["Quantity"].ToString()) - (iAdjustableQty + iReduceQty);
                        decimal dIndiTotal = 0;
                        int iQtyToCompare = 0;
                        // When no units can be removed, the line is shown unchecked.
                        if (iAdjustmentQty > 0)
                        {
                            // Finds the fewest units whose removal (price plus per-unit tax, times
                            // units) brings view.Total within AvailableToSpend, capped at the
                            // removable count. view.Total is not updated inside the loop. Example:
                            // price 10, tax 2, Total 100, spend 80: removing one unit gives 88,
                            // over; removing two gives 76, so two units are removed.
                            for (iQtyToCompare = 1; iQtyToCompare <= iAdjustmentQty; iQtyToCompare++)
                            {
                                dIndiTotal = decimal.Parse(drAdjustment[0]["SellingPrice"].ToString()) * iQtyToCompare + ((decimal.Parse(drAdjustment[0]["TotalTax"].ToString())) * iQtyToCompare);
                                if (view.AvailableToSpend >= view.Total - dIndiTotal || iQtyToCompare == iAdjustmentQty)
                                {
                                    break;
                                }
                            }
                            // The row to change is looked up again by its SaleOrderDetailID in the
                            // same working table.
                            DataRow[] drItems = view.SaleOrderDetailCopy.Select("SaleOrderDetailID =" + drAdjustment[0]["SaleOrderDetailID"]);
                            if (drItems.Length > 0)
                            {
                                // The removed units are subtracted from the quantity; removing
                                // every unit sets it to exactly 0.
                                if (int.Parse(drAdjustment[0]["Quantity"].ToString()) - iQtyToCompare == 0)
                                {
                                    drItems[0]["Quantity"] = 0;
                                }
                                else
                                {
                                    drItems[0]["Quantity"] = int.Parse(drItems[0]["Quantity"].ToString()) - iQtyToCompare;
                                }
                                // GP is recomputed for the changed line, but the order totals are
                                // not; CalculateTotal is separate.
                                CalculateGPIndividualItem(int.Parse(drItems[0]["SaleOrderDetailID"].ToString()));
                            }
                            drAdjustment[0]["bSelect"] = true;
                        }
                        else
                        {
                            drAdjustment[0]["bSelect"] = false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Resets the qty on unchecking of checkbox.
        /// </summary>
        /// <param name="iProductID">Product ID.</param>
        /// <param name="dSellingPrice">Selling price.</param>
        /// <param name="bIsConnectable">Flag telling its connectable</param>
        private void ResetQty(int iProductID, decimal dSellingPrice, int bIsConnectable)
        {
            try
            {
                // Uses the same product, price and connectable filter as AdjustQty.
                DataRow[] drReset = view.SaleOrderDetailCopy.Select("ProductID=" + iProductID + " and SellingPrice=" + dSellingPrice.ToString(CultureInfo.InvariantCulture) + " and  bIsConnectable=" + bIsConnectable + "");
                if (drReset.Length > 0)
                {
                    // The quantity to restore is taken from the order-data line with the same
                    // SaleOrderDetailID, and GP is then recomputed from it.
                    DataRow[] drItemsToReset = view.SaleData.Tables["tblSaleOrderDetail"].Select("SaleOrderDetailID =" + drReset[0]["SaleOrderDetailID"]);
                    if (drItemsToReset.Length > 0)
                    {
                        drReset[0]["Quantity"] = drItemsToReset[0]["Quantity"];
                        CalculateGPIndividualItem(int.Parse(drItemsToReset[0]["SaleOrderDetailID"].ToString()));
                    }
                }
                // The line is shown unchecked even when no order-data line was found.
                drReset[0]["bSelect"] = false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Calculates the total again after any adjustment.
        /// </summary>
        private void CalculateTotal()
        {
            try
            {
                // All eight totals are zeroed first, so with no working table they stay zero.
                view.Total = 0;
                view.SubTotal = 0;
                view.Tax = 0;
                view.Discount = 0;

                view.TotalInFC = 0;
                view.SubTotalInFC = 0;
                view.TaxInFC = 0;
                view.DiscountInFC = 0;

                int iQty = 0;

                if (view.SaleOrderDetailCopy == null) return;
                bool bIsDealerTaxGroupNull = false;
                decimal decDealerTaxRate = 0;
                decimal decDealerOrderAmountTotal = 0;
                decimal decProductVATRate = 0;
                int iProductTypeID = 0;

                // The dealer tax rate comes from the DRCustomer row when ReverseVATStatus is 0 and
                // that row is set; otherwise it comes from the order header row. A null TaxGroupID
                // marks the dealer group as null with a rate of 0.
                if (view.ReverseVATStatus == 0 && view.DRCustomer != null)
                {
                    if (view.DRCustomer["TaxGroupID"] == System.DBNull.Value)
                    {
                        bIsDealerTaxGroupNull = true;
                        decDealerTaxRate = 0;
                    }
                    else
                    {
                        bIsDealerTaxGroupNull = false;
                        decDealerTaxRate = decimal.Parse(view.DRCustomer["DealerTaxRate"].ToString());
                    }
                }
                else
                {
                    if (view.SaleData.Tables["tblSaleOrder"].Rows[0]["DealerTaxGroupID"] == System.DBNull.Value)
                    {
                        bIsDealerTaxGroupNull = true;
                        decDealerTaxRate = 0;
                    }
                    else
                    {
                        bIsDealerTaxGroupNull = false;
                        decDealerTaxRate = decimal.Parse(view.SaleData.Tables["tblSaleOrder"].Rows[0]["DealerTaxRate"].ToString());
                    }
                }

                // With the VAT rule on, sums the net amount, (price minus discount) times
                // (quantity minus canceled), of lines whose product type is listed in the
                // session's VAT rule product types. Example: price 50, discount 5, quantity 4,
                // canceled 1 adds 135. This sum is compared below with the session threshold.
                if (view.VATRule)
                {
                    decDealerOrderAmountTotal = 0;
                    // CurrentRows skips deleted lines; each line's product must be in DTProduct,
                    // or indexing the empty Select result throws.
                    foreach (DataRow drDetail in view.SaleOrderDetailCopy.Select(null, null, DataViewRowState.CurrentRows))
                    {
                        iProductTypeID = int.Parse(view.DTProduct.Select("ProductID=" + drDetail["ProductID"])[0]["ProductTypeID"].ToString());
                        if (cSession.VATRuleProductType.Tables[0].Select("ProductTypeID =" + iProductTypeID).Length > 0)
                        {
                            decDealerOrderAmountTotal = decDealerOrderAmountTotal +
                                ((decimal.Parse(drDetail["SellingPrice"].ToString()) - (drDetail["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drDetail["DiscountAmount"].ToString())))
                                * (int.Parse(drDetail["Quantity"].ToString())
                                - (drDetail["CanceledQty"] == DBNull.Value ? 0 : int.Parse(drDetail["CanceledQty"].ToString()))));
                        }
                    }
                }

                decimal _ExchangeRate = view.ExchangeRate;
                // An exchange rate of 0 is treated as 1, so foreign-currency sums are never all
                // zero because the rate was missing.
                if (_ExchangeRate == 0) _ExchangeRate = 1;


                foreach (DataRow drDetail in view.SaleOrderDetailCopy.Select(null, null, DataViewRowState.CurrentRows))
                {
                    // Tax and the line Total are recomputed only when VAT is not excluded;
                    // otherwise the stored TotalTax is used in the sums and only the reverse flag
                    // is cleared.
                    if (!view.IsExcludeVAT)
                    {
                        decProductVATRate = decimal.Parse(drDetail["TaxRate"].ToString());
                        iProductTypeID = int.Parse(view.DTProduct.Select("ProductID=" + drDetail["ProductID"])[0]["ProductTypeID"].ToString());
                        // A line with no tax group takes its product's group, so the group can be
                        // saved if the reverse rule applies.
                        if (drDetail["TaxGroupID"] == System.DBNull.Value)
                        {
                            drDetail["TaxGroupID"] = view.DTProduct.Select("ProductID=" + drDetail["ProductID"])[0]["TaxGroupID"];
                        }
                        // Applies when the VAT rule is on and the dealer group is null or the
                        // dealer rate is non-zero, the net sum has reached the session threshold
                        // and the line's product type is listed.
                        if (((view.VATRule && bIsDealerTaxGroupNull == false && decDealerTaxRate != 0) || (view.VATRule && bIsDealerTaxGroupNull))
                            && decDealerOrderAmountTotal >= cSession.AmountThreshold
                            && cSession.VATRuleProductType.Tables[0].Select("ProductTypeID =" + iProductTypeID).Length > 0)
                        {
                            // The session rate, group and code are applied only once per line; the
                            // line's previous group and rate are first saved in ProductTaxGroupID
                            // and ProductTAXRate, and the flag stops later calls from overwriting
                            // those saved values.
                            if (drDetail["bAppliedReverseVATRule"] == System.DBNull.Value || !bool.Parse(drDetail["bAppliedReverseVATRule"].ToString()))
                            {
                                drDetail["ProductTaxGroupID"] = drDetail["TaxGroupID"];
                                drDetail["TaxRate"] = cSession.TaxRate;
                                drDetail["TaxGroupID"] = cSession.TaxGroupID;
                                drDetail["TaxCode"] = cSession.TaxCode;

                                drDetail["ProductTAXRate"] = decProductVATRate;
                                drDetail["bAppliedReverseVATRule"] = true;
                            }
                        }
                        else if (bIsDealerTaxGroupNull == false)
                        {
                            //Reverting to dealer tax rate
                            drDetail["ProductTaxGroupID"] = drDetail["TaxGroupID"];
                            drDetail["TaxRate"] = decDealerTaxRate;
                            drDetail["TaxGroupID"] = view.SaleData.Tables["tblSaleOrder"].Rows[0]["DealerTaxGroupID"];
                            drDetail["ProductTAXRate"] = decProductVATRate;
                            drDetail["bAppliedReverseVATRule"] = false;
                        }
                        else
                        {
                            // With a null dealer group and the rule not applying, a line that had
                            // the reverse rule gets its saved rate and group back.
                            if (drDetail["bAppliedReverseVATRule"] != System.DBNull.Value)
                            {
                                if (bool.Parse(drDetail["bAppliedReverseVATRule"].ToString()))
                                {
                                    drDetail["bAppliedReverseVATRule"] = false;
                                    drDetail["TaxRate"] = drDetail["ProductTAXRate"];
                                    drDetail["TaxGroupID"] = drDetail["ProductTaxGroupID"];
                                }
                            }
                        }
                        // Tax is per unit: (price − discount) × rate / 100. Example: 100 − 10 at
                        // 20% gives 18. A null DiscountAmount counts as 0.
                        drDetail["TotalTax"] = ((decimal.Parse(drDetail["SellingPrice"].ToString())) - (drDetail["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drDetail["DiscountAmount"].ToString()))) * (decimal.Parse(drDetail["TaxRate"].ToString()) / 100);
                        // The line total uses the full Quantity, not quantity minus canceled.
                        // Example: quantity 3, price 100, tax 18, discount 10 gives 324.
                        drDetail["Total"] = (decimal.Parse(drDetail["Quantity"].ToString())) * ((decimal.Parse(drDetail["SellingPrice"].ToString())) + (decimal.Parse(drDetail["TotalTax"].ToString())) - (drDetail["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drDetail["DiscountAmount"].ToString())));
                    }
                    else
                    {
                        if (drDetail["bAppliedReverseVATRule"] != System.DBNull.Value)
                        {
                            if (bool.Parse(drDetail["bAppliedReverseVATRule"].ToString()))
                            {
                                drDetail["bAppliedReverseVATRule"] = false;
                            }
                        }
                    }

                    //Calculating Common Fields SubTotal,Tax,Discount
                    iQty = int.Parse(drDetail["Quantity"].ToString()) - (drDetail["CanceledQty"] == DBNull.Value ? 0 : int.Parse(drDetail["CanceledQty"].ToString()));
                    // Each term is rounded to 2 places, midpoints away from zero, before it is
                    // added, so the sums can differ slightly from rounding once at the end. Only
                    // non-canceled units count. Example: 19.995 times 1 adds 20.00.
                    view.SubTotal += Math.Round((decimal.Parse(drDetail["SellingPrice"].ToString())) * iQty, 2, MidpointRounding.AwayFromZero) -
                        Math.Round((drDetail["RestockingFee"] == DBNull.Value ? 0 : decimal.Parse(drDetail["RestockingFee"].ToString())) * iQty, 2, MidpointRounding.AwayFromZero);
                    view.Discount += Math.Round((drDetail["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drDetail["DiscountAmount"].ToString())) * (int.Parse(drDetail["Quantity"].ToString()) - (drDetail["CanceledQty"] == DBNull.Value ? 0 : int.Parse(drDetail["CanceledQty"].ToString()))), 2, MidpointRounding.AwayFromZero);
                    view.Tax += Math.Round((drDetail["TotalTax"] == DBNull.Value ? 0 : decimal.Parse(drDetail["TotalTax"].ToString())) * (int.Parse(drDetail["Quantity"].ToString()) - (drDetail["CanceledQty"] == DBNull.Value ? 0 : int.Parse(drDetail["CanceledQty"].ToString()))), 2, MidpointRounding.AwayFromZero);

                    // Foreign-currency figures are converted before rounding and are built only
                    // for a foreign-currency dealer who has that currency selected.
                    if (view.IsForeignCurrencyDealer && view.IsForeignCurrencySelected)
                    {
                        view.SubTotalInFC += Math.Round((decimal.Parse(drDetail["SellingPrice"].ToString())) * iQty * _ExchangeRate, 2, MidpointRounding.AwayFromZero) -
                        Math.Round((drDetail["RestockingFee"] == DBNull.Value ? 0 : decimal.Parse(drDetail["RestockingFee"].ToString())) * iQty * _ExchangeRate, 2, MidpointRounding.AwayFromZero);
                        view.DiscountInFC += Math.Round((drDetail["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drDetail["DiscountAmount"].ToString())) * (decimal.Parse(drDetail["Quantity"].ToString()) - (drDetail["CanceledQty"] == DBNull.Value ? 0 : decimal.Parse(drDetail["CanceledQty"].ToString()))) * _ExchangeRate, 2, MidpointRounding.AwayFromZero);
                        view.TaxInFC += Math.Round((drDetail["TotalTax"] == DBNull.Value ? 0 : decimal.Parse(drDetail["TotalTax"].ToString())) * (decimal.Parse(drDetail["Quantity"].ToString()) - (drDetail["CanceledQty"] == DBNull.Value ? 0 : decimal.Parse(drDetail["CanceledQty"].ToString()))) * _ExchangeRate, 2, MidpointRounding.AwayFromZero);
                    }
                }
                // Delivery charge and delivery tax are added after all lines, so they never enter
                // the per-line amounts.
                view.SubTotal += Math.Round(view.DeliveryCharge, 2, MidpointRounding.AwayFromZero);
                view.Tax += Math.Round(view.DeliveryTax, 2, MidpointRounding.AwayFromZero);

                // Example: subtotal 500, discount 50, tax 90 gives a total of 540.
                view.Total = view.SubTotal - view.Discount + view.Tax;

                if (view.IsForeignCurrencyDealer && view.IsForeignCurrencySelected)
                {
                    view.SubTotalInFC += Math.Round(view.DeliveryChargeInFC, 2, MidpointRounding.AwayFromZero);
                    // The foreign-currency delivery charge comes already converted from the view,
                    // while the delivery tax is converted here with the exchange rate.
                    view.TaxInFC += Math.Round(view.DeliveryTax * _ExchangeRate, 2, MidpointRounding.AwayFromZero);
                    view.TotalInFC = view.SubTotalInFC - view.DiscountInFC + view.TaxInFC;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Calculate the GP of Individual Items
        /// </summary>
        /// <param name="iSaleOrderDetailID">The item</param>
        private void CalculateGPIndividualItem(int iSaleOrderDetailID = 0)
        {
            decimal decRevenueFirst = 0;
            decimal decCostFirst = 0;
            decimal decRevenueSecond = 0;
            decimal decCostSecond = 0;
            decimal decDiscount = 0;
            decimal decAchievedGP = 0;
            decimal decMinimumGP = 0;
            DataRow[] drFirstItems = null;
            DataRow[] drSecondItems = null;
            Boolean bAccess = true;
            bAccess = mCommon.EmployeeAccessPermited(1058, false);
            try
            {
                bool bOrginalinAccept = false;
                // With no pending changes before the GP writes, AcceptChanges at the end keeps
                // those writes from marking the working table as changed; existing changes are
                // left pending.
                if (view.SaleOrderDetailCopy.GetChanges() == null)
                {
                    bOrginalinAccept = true;
                }
                //Step 1
                if (view.SaleOrderDetailCopy.Rows.Count > 0)
                {
                    // Revenue and cost come only from a non-connectable line with this ID. Revenue
                    // is (price minus restocking fee) times (quantity minus canceled), and cost is
                    // CostPrice times the same count.
                    drFirstItems = view.SaleOrderDetailCopy.Select("bIsConnectable=0 and SaleOrderDetailID =  " + iSaleOrderDetailID + "", null, DataViewRowState.CurrentRows);
                    if (drFirstItems.Length > 0)
                    {
                        decRevenueFirst = (decimal.Parse(drFirstItems[0]["SellingPrice"].ToString()) -
                                            (drFirstItems[0]["RestockingFee"] == DBNull.Value ? 0 : decimal.Parse(drFirstItems[0]["RestockingFee"].ToString()))) *
                                            (decimal.Parse(drFirstItems[0]["Quantity"].ToString()) - (drFirstItems[0]["CanceledQty"] == DBNull.Value ? 0 : decimal.Parse(drFirstItems[0]["CanceledQty"].ToString())));
                        decCostFirst = (decimal.Parse(drFirstItems[0]["CostPrice"].ToString()) *
                                            (decimal.Parse(drFirstItems[0]["Quantity"].ToString()) - (drFirstItems[0]["CanceledQty"] == DBNull.Value ? 0 : decimal.Parse(drFirstItems[0]["CanceledQty"].ToString()))));
                    }
                }

                //Step 2
                drSecondItems = view.SaleOrderDetailCopy.Select("SaleOrderDetailID =  " + iSaleOrderDetailID + "", null, DataViewRowState.CurrentRows);
                // The discount is taken from the line with this ID whatever its connectable flag,
                // so a connectable line gets a negative GP from its discount alone.
                if (drSecondItems.Length > 0)
                {
                    decDiscount = (drSecondItems[0]["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drSecondItems[0]["DiscountAmount"].ToString())) *
                                            (decimal.Parse(drSecondItems[0]["Quantity"].ToString()) - (drSecondItems[0]["CanceledQty"] == DBNull.Value ? 0 : decimal.Parse(drSecondItems[0]["CanceledQty"].ToString())));
                }

                // decimal.Round with 0 places rounds midpoints to even. Example: revenue 200, cost
                // 120 and discount 20 give GP 60; a MinimumMargin of 25 gives a minimum GP of 50.
                decAchievedGP = decimal.Round(decRevenueFirst + decRevenueSecond - (decCostFirst + decCostSecond + decDiscount), 0);
                decMinimumGP = decimal.Round(((decRevenueFirst + decRevenueSecond) * view.MinimumMargin / 100), 0);

                // A line with this ID must exist in the working table, or indexing the empty
                // Select result throws.
                view.SaleOrderDetailCopy.Select("SaleOrderDetailID =  " + iSaleOrderDetailID + "")[0]["AchievedGP"] = decAchievedGP;
                view.SaleOrderDetailCopy.Select("SaleOrderDetailID =  " + iSaleOrderDetailID + "")[0]["MinimumGP"] = decMinimumGP;

                if (bOrginalinAccept)
                {
                    view.SaleOrderDetailCopy.AcceptChanges();
                    bOrginalinAccept = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        private void ExecuteQtyAdjustments()
        {
            try
            {
                // Set to true below only when at least one order line's quantity is reduced.
                view.IsQtyAdjusted = false;
                DataTable dtSaleOrderDetailOriginal = view.SaleData.Tables["tblSaleOrderDetail"];
                foreach (DataRow drWorkingRowToAdjust in view.SaleOrderDetailCopy.Select())
                {
                    // Each working line is matched to the first order line with the same product,
                    // invariant-formatted price and connectable flag.
                    DataRow[] drOriginalRow = dtSaleOrderDetailOriginal.Select("ProductID=" + drWorkingRowToAdjust["ProductID"] + " and SellingPrice=" + Convert.ToString(drWorkingRowToAdjust["SellingPrice"], CultureInfo.InvariantCulture) + " and  bIsConnectable=" + drWorkingRowToAdjust["bIsConnectable"] + "");
                    if (drOriginalRow.Length > 0)
                    {
                        // Only reductions are written back; equal or larger working quantities
                        // leave the order line unchanged.
                        if (decimal.Parse(drOriginalRow[0]["Quantity"].ToString()) > decimal.Parse(drWorkingRowToAdjust["Quantity"].ToString()))
                        {
                            if (decimal.Parse(drWorkingRowToAdjust["Quantity"].ToString()) == 0)
                            {
                                // The temp detail row is flagged as deleted, and its manual
                                // allocation rows and the order line are deleted. DataRow.Delete
                                // marks rows as deleted, or removes rows that were only added.
                                DataRow[] drIsDeleted = view.SaleOrderDetailsTemp.Select("SaleOrderDetailID =" + drOriginalRow[0]["SaleOrderDetailID"]);
                                if (drIsDeleted.Length > 0)
                                {
                                    drIsDeleted[0]["bDeleted"] = 1;
                                }

                                //Deleting manual allocation record also
                                if (drOriginalRow[0]["bManuallyAllocated"] != DBNull.Value && bool.Parse(drOriginalRow[0]["bManuallyAllocated"].ToString()))
                                {
                                    if (view.SaleData.Tables["tblSaleorderAllocationDetail"].Select("SaleOrderDetailID=" + drOriginalRow[0]["SaleOrderDetailID"]).Length > 0)
                                    {
                                        DataRow[] arrAllocatedWH = view.SaleData.Tables["tblSaleorderAllocationDetail"].Select("SaleOrderDetailID=" + drOriginalRow[0]["SaleOrderDetailID"]);

                                        for (int iToDelete = 0; iToDelete <= arrAllocatedWH.Length - 1; iToDelete++)
                                        {
                                            arrAllocatedWH[iToDelete].Delete();
                                        }
                                    }
                                }

                                drOriginalRow[0].Delete();
                            }
                            else
                            {
                                // The difference is the number of units removed from this order
                                // line.
                                int iDifference = (int.Parse(drOriginalRow[0]["Quantity"].ToString()) - int.Parse(drWorkingRowToAdjust["Quantity"].ToString()));
                                drOriginalRow[0]["Quantity"] = decimal.Parse(drWorkingRowToAdjust["Quantity"].ToString());

                                //Alocation WH deleting on need basis
                                if (drOriginalRow[0]["bManuallyAllocated"] != DBNull.Value && bool.Parse(drOriginalRow[0]["bManuallyAllocated"].ToString()))
                                {
                                    //first deduce from backorder first then from alocation
                                    int iBackOrderQty = int.Parse(drOriginalRow[0]["BackOrderQty"].ToString());
                                    int iAvailableQty = int.Parse(drOriginalRow[0]["AvailableQty"].ToString());

                                    bool bChangeAllocateQty = false;
                                    int iAllocationDiff = 0;
                                    // Removed units come from the back order first and the rest
                                    // from the allocation. Example: 5 removed with a back order of
                                    // 2 sets the back order to 0, lowers AllocatedQty by 3 and
                                    // leaves 3 to take from allocation rows.
                                    if (iBackOrderQty >= iDifference)
                                    {
                                        bChangeAllocateQty = false;
                                    }
                                    else
                                    {
                                        bChangeAllocateQty = true;
                                        iAllocationDiff = (iDifference - iBackOrderQty);
                                    }
                                    if (iBackOrderQty >= iDifference)
                                    {
                                        drOriginalRow[0]["BackOrderQty"] = iBackOrderQty - iDifference;
                                    }
                                    else
                                    {
                                        if (iBackOrderQty > 0)
                                        {
                                            drOriginalRow[0]["BackOrderQty"] = 0;
                                            drOriginalRow[0]["AllocatedQty"] = (int.Parse(drOriginalRow[0]["AllocatedQty"].ToString()) - (iDifference - iBackOrderQty));
                                        }
                                        else
                                        {
                                            drOriginalRow[0]["AllocatedQty"] = (int.Parse(drOriginalRow[0]["AllocatedQty"].ToString()) - (iDifference));
                                        }
                                    }

                                    // AvailableQty is set equal to the new AllocatedQty.
                                    drOriginalRow[0]["AvailableQty"] = drOriginalRow[0]["AllocatedQty"];

                                    if (bChangeAllocateQty)
                                    {

                                        if (view.SaleData.Tables["tblSaleorderAllocationDetail"].Select("SaleOrderDetailID=" + drOriginalRow[0]["SaleOrderDetailID"]).Length > 0)
                                        {

                                            int iAllocatedQty = 0;
                                            // Allocation rows are consumed from the highest
                                            // SaleOrderAllocationDetailID down. Rows that fit
                                            // fully are deleted and the first larger row is
                                            // reduced. Example: 3 to remove with rows of 2 and 4
                                            // deletes the first and leaves 3 in the second.
                                            DataRow[] arrAllocatedWH = view.SaleData.Tables["tblSaleorderAllocationDetail"].Select("SaleOrderDetailID=" + drOriginalRow[0]["SaleOrderDetailID"], "SaleOrderAllocationDetailID DESC");

                                            for (int iToDelete = 0; iToDelete <= arrAllocatedWH.Length - 1; iToDelete++)
                                            {
                                                iAllocatedQty = int.Parse(arrAllocatedWH[iToDelete]["AllocatedQty"].ToString());
                                                if (iAllocatedQty <= iAllocationDiff)
                                                {
                                                    arrAllocatedWH[iToDelete].Delete();
                                                    iAllocationDiff = iAllocationDiff - iAllocatedQty;
                                                }
                                                else
                                                {
                                                    arrAllocatedWH[iToDelete]["AllocatedQty"] = int.Parse(arrAllocatedWH[iToDelete]["AllocatedQty"].ToString()) - iAllocationDiff;
                                                    iAllocationDiff = 0;
                                                }
                                            }
                                        }
                                    }
                                }
                                // The line total is recomputed with the stored TotalTax; GP and
                                // order totals are not recomputed here.
                                drOriginalRow[0]["Total"] = decimal.Parse(drOriginalRow[0]["Quantity"].ToString()) * (decimal.Parse(drOriginalRow[0]["SellingPrice"].ToString()) + decimal.Parse(drOriginalRow[0]["TotalTax"].ToString()) - (drOriginalRow[0]["DiscountAmount"] == DBNull.Value ? 0 : decimal.Parse(drOriginalRow[0]["DiscountAmount"].ToString())));
                            }
                            view.IsQtyAdjusted = true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Subscribed at the form load event.
        /// </summary>
        public void OnFormLoad(int iPriceBookTypeID = 1)
        {
            try
            {
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Subscribed at the checkbox changed event
        /// </summary>
        public void OnAdjustQty(int iProductID, decimal dSellingPrice, int bIsConnectable, int iDispQty, int iCanQty)
        {
            try
            {
                AdjustQty(iProductID, dSellingPrice, bIsConnectable, iDispQty, iCanQty);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Subscribed at the checkbox changed event
        /// </summary>
        public void OnResetQty(int iProductID, decimal dSellingPrice, int bIsConnectable)
        {
            try
            {
                ResetQty(iProductID, dSellingPrice, bIsConnectable);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Calculates the total again after any adjustment.
        /// </summary>
        public void OnCalculateTotal()
        {
            try
            {
                CalculateTotal();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Calculates the GP of an individual item.
        /// </summary>
        /// <param name="iSaleOrderDetailID">The item</param>
        public void OnCalculateGPIndividualItem(int iSaleOrderDetailID = 0)
        {
            try
            {
                CalculateGPIndividualItem(iSaleOrderDetailID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Executes Qty adjustment and commits to the datatable
        /// </summary>
        public void OnExecuteQtyAdjustments()
        {
            try
            {
                ExecuteQtyAdjustments();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
