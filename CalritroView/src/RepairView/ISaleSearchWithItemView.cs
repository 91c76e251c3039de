/*
 * Declares a sale search view for finding items. It carries scan and text filters, an optional
 * date range, and a salesperson filter with its reference list. Results come back as
 * SaleSearchWithItemResult records, with a read-only selection list, display flags, and an owner
 * view of the same interface.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;


namespace Calritro.View.RepairView
{
    public interface ISaleSearchWithItemView : IBaseView, IMessages 
	{
        System.String ScanText { get; set; }
        System.String SaleOrderRef { get; set; }
        System.String CustomerName { get; set; }
        System.String InvoiceRef { get; set; }
        System.String TrackableNo { get; set; }
        System.String Mobile { get; set; }
        System.String ProductCode { get; set; }
        /// <summary>
        /// Nullable dates, so either end of the range can be null.
        /// </summary>
        System.Nullable<DateTime> StartDate { get; set; }
        System.Nullable<DateTime> EndDate { get; set; }
        System.Collections.Generic.List<ReferenceData> SalePersonList { get; set; }
        Int32 SalePersonID { get; set; }
        Int32 CustomerID { get; set; }
        System.Collections.Generic.List<SaleSearchWithItemResult> SaleSearchWithItemResultList { get; set; }
        /// <summary>
        /// Get-only, so callers read the selection but cannot replace the list through this
        /// property.
        /// </summary>
        List<SaleSearchWithItemResult> SelectedItems { get; }
        System.Boolean IsEmployeeNameStartWith { get; set; }
        bool IsShowAll { get; set; }
        System.String ShowAdvanceText { get; set; }
        System.String SearchResultText { get; set; }
        Boolean ShowAdvance { get; set; }
        /// <summary>
        /// Typed as this same interface, so one search view can point at another; the contract
        /// allows null and does not rule out a view pointing at itself.
        /// </summary>
        ISaleSearchWithItemView Owner { get; set; }
    }
}
