/*
 * Moves kit fund data between a caller-held KitFundAdjustmentResult and the web service reached
 * through Common.oWS. Save packs the adjustment into a one-row DataSet, adds the site, currency
 * and employee values taken from cSession, sends it with the session dealer code, and copies the
 * returned credit note reference and invoice totals back onto the same object.
 * GetCustomerCurrentKitFund reads the customer's summary row and fills in the current balance with
 * and without VAT. Both methods change and return the instance they were given, and any exception
 * is rethrown to the caller.
 */
using System;
using System.Data;
using Calritro.View.Common.ws;

namespace Calritro.View.Model.Sale
{
    public class KitFundAdjustmentModel
    {
        private wsMain fff = null;

        public KitFundAdjustmentModel()
        {
            try
            {
            }
            catch (Exception ae)
            {
                throw ae;
            }
        }

        /// <summary>
        /// The CreditNoteReference passed in is sent to the service and then overwritten by the one
        /// the service returns, so after a successful call the object holds the reference from the
        /// reply.
        /// </summary>
        public KitFundAdjustmentResult Save(KitFundAdjustmentResult pKitFundAdjustmentResult)
        {
            try
            {
                DataSet dsKitFund = new DataSet();

                DataTable dt = new DataTable("tblKitFundCreditNote");
                dt.Columns.Add(new DataColumn("InvoicedKitFundValue", typeof(decimal)));
                dt.Columns.Add(new DataColumn("InvoicedDate", typeof(DateTime)));
                dt.Columns.Add(new DataColumn("SiteID", typeof(int)));
                dt.Columns.Add(new DataColumn("ChannelID", typeof(int)));
                dt.Columns.Add(new DataColumn("CustomerID", typeof(int)));
                dt.Columns.Add(new DataColumn("CurrencyID", typeof(int)));
                dt.Columns.Add(new DataColumn("KitFundCreditNoteRef", typeof(string)));
                dt.Columns.Add(new DataColumn("CreatedEmployeeID", typeof(int)));
                dt.Columns.Add(new DataColumn("InvoiceID", typeof(int)));

                // Every column except InvoiceID is filled, so InvoiceID stays DBNull in the row
                // that is sent.
                DataRow dr = dt.NewRow();
                dr["InvoicedKitFundValue"] = pKitFundAdjustmentResult.KitFundAdjustment;
                dr["InvoicedDate"] = pKitFundAdjustmentResult.AdjustmentDate;
                dr["SiteID"] = Calritro.View.Common.cSession.LogedInSiteID;
                dr["ChannelID"] = pKitFundAdjustmentResult.ChannelID;
                dr["CustomerID"] = pKitFundAdjustmentResult.CustomerID;
                dr["CurrencyID"] = Calritro.View.Common.cSession.CurrencyID;
                dr["KitFundCreditNoteRef"] = pKitFundAdjustmentResult.CreditNoteReference;
                dr["CreatedEmployeeID"] = Calritro.View.Common.cSession.LogedInEmployeeID;

                dt.Rows.Add(dr);
                // Merge copies the table into the empty DataSet under the same name,
                // tblKitFundCreditNote, which is also the table name read back from the reply.
                dsKitFund.Merge(dt);

                if (dsKitFund != null)
                {
                    // The reply must hold a tblKitFundCreditNote table and a tblInvoice table,
                    // each with at least one row. A missing table or row raises an exception that
                    // reaches the caller. Only row 0 of each table is read.
                    DataSet dsKitFundResult = Calritro.View.Common.Common.oWS.KitFundCreditNoteSave(dsKitFund, Calritro.View.Common.cSession.DealerCode);
                    pKitFundAdjustmentResult.CreditNoteReference = dsKitFundResult.Tables["tblKitFundCreditNote"].Rows[0]["Column1"].ToString().Trim();
                    // Totals are parsed from their string form under the current culture. A DBNull
                    // value becomes an empty string, which makes decimal.Parse throw a
                    // FormatException.
                    pKitFundAdjustmentResult.InvoiceTotal = decimal.Parse(dsKitFundResult.Tables["tblInvoice"].Rows[0]["InvoiceTotal"].ToString().Trim());
                    pKitFundAdjustmentResult.InvoiceTaxTotal = decimal.Parse(dsKitFundResult.Tables["tblInvoice"].Rows[0]["InvoiceTax"].ToString().Trim());
                }

                return pKitFundAdjustmentResult;
            }
            catch (Exception ae)
            {
                throw ae;
            }
        }

        /// <summary>
        /// CustomerID is the only input read from the object, and only CurrentKitFund and
        /// CurrentKitFundwithVat can change.
        /// </summary>
        public KitFundAdjustmentResult GetCustomerCurrentKitFund(KitFundAdjustmentResult pKitFundAdjustmentResult)
        {
            try
            {
                DataTable dtSummary = Calritro.View.Common.Common.oWS.CustomerKitFundSummary(pKitFundAdjustmentResult.CustomerID, 0, Calritro.View.Common.cSession.DealerCode).Tables["tblCustomerKitFundSummary"];
                // With no summary rows the object is returned unchanged and keeps whatever
                // balances it already held.
                System.Data.DataRow oHS = dtSummary.Rows.Count > 0 ? dtSummary.Rows[0] : null;
                if (oHS != null && oHS.Table.Rows.Count > 0)
                {
                    // Each balance is set only when its column is not DBNull, so a null Balance
                    // leaves the earlier CurrentKitFund in place. For example, a Balance of
                    // "125.50 " is trimmed and parsed to 125.50.
                    if (oHS["Balance"] != DBNull.Value)
                    {
                        pKitFundAdjustmentResult.CurrentKitFund = decimal.Parse(oHS["Balance"].ToString().Trim());
                    }
                    if (oHS["BalancewithVat"] != DBNull.Value)
                    {
                        pKitFundAdjustmentResult.CurrentKitFundwithVat = decimal.Parse(oHS["BalancewithVat"].ToString().Trim());
                    }
                }

                return pKitFundAdjustmentResult;
            }
            catch (Exception ae)
            {
                throw ae;
            }
        }
    }

    /// <summary>
    /// Holder passed into and returned from both model methods. The model fills
    /// CreditNoteReference, InvoiceTotal, InvoiceTaxTotal, CurrentKitFund and
    /// CurrentKitFundwithVat, and it reads CustomerID, ChannelID, AdjustmentDate, KitFundAdjustment
    /// and CreditNoteReference.
    /// </summary>
    public class KitFundAdjustmentResult
    {
        private string _CreditNoteReference;
        private int _CustomerID;
        private DateTime _AdjustmentDate;
        private decimal _CurrentKitFund;
        private decimal _CurrentKitFundwithVat;
        private decimal _KitFundAdjustment;
        private decimal _KitFundAfterAdjustment;
        private decimal _KitFundAfterAdjustmentwithVat;
        private int _ChannelID;
        private decimal _InvoiceTotal;
        private decimal _InvoiceTaxTotal;

        public string CreditNoteReference
        {
            set { _CreditNoteReference = value; }
            get { return _CreditNoteReference; }
        }

        public int CustomerID
        {
            set { _CustomerID = value; }
            get { return _CustomerID; }
        }

        /// <summary>
        /// Save writes this value into the InvoicedDate column.
        /// </summary>
        public DateTime AdjustmentDate
        {
            set { _AdjustmentDate = value; }
            get { return _AdjustmentDate; }
        }

        public decimal CurrentKitFund
        {
            set { _CurrentKitFund = value; }
            get { return _CurrentKitFund; }
        }

        public decimal CurrentKitFundwithVat
        {
            set { _CurrentKitFundwithVat = value; }
            get { return _CurrentKitFundwithVat; }
        }

        /// <summary>
        /// Save writes this amount into the InvoicedKitFundValue column.
        /// </summary>
        public decimal KitFundAdjustment
        {
            set { _KitFundAdjustment = value; }
            get { return _KitFundAdjustment; }
        }

        public decimal KitFundAfterAdjustment
        {
            set { _KitFundAfterAdjustment = value; }
            get { return _KitFundAfterAdjustment; }
        }
        public decimal KitFundAfterAdjustmentwithVat
        {
            set { _KitFundAfterAdjustmentwithVat = value; }
            get { return _KitFundAfterAdjustmentwithVat; }
        }
        public int ChannelID
        {
            set { _ChannelID = value; }
            get { return _ChannelID; }
        }

        public decimal InvoiceTotal
        {
            get { return _InvoiceTotal; }
            set { _InvoiceTotal = value; }
        }

        public decimal InvoiceTaxTotal
        {
            get { return _InvoiceTaxTotal; }
            set { _InvoiceTaxTotal = value; }
        }
    }
}
