/*
 * Declares a repair order search view. It carries text filters, an optional date range, a user
 * filter with its reference list, and display flags and texts. Results come back in a list of
 * RepairOrder records, and a read-only SelectedItems list of RepairOrderSearchResult holds the
 * user's selection.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsRepairOrderAPI;
using ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData;

namespace Calritro.View.RepairView
{
    public interface IRepairOrderSearchView : IBaseView, IMessages 
	{
        System.String RepairOrderRef { get; set; }
        System.String CustomerName { get; set; }
        System.String DefectNote { get; set; }
        System.String TrackableNo { get; set; }
        System.String Mobile { get; set; }
        System.String Product { get; set; }
        /// <summary>
        /// Nullable dates, so either end of the range can be left open with null.
        /// </summary>
        System.Nullable<DateTime> StartDate { get; set; }
        System.Nullable<DateTime> EndDate { get; set; }
        System.Collections.Generic.List<ReferenceData> UserList { get; set; }
        Int32 UserID { get; set; }
        System.Collections.Generic.List<RepairOrder> RepairOrderList { get; set; }
        /// <summary>
        /// Get-only and a different element type from RepairOrderList, so a selection is read as
        /// RepairOrderSearchResult entries and cannot be replaced through this property.
        /// </summary>
        List<RepairOrderSearchResult> SelectedItems { get; }
        System.Boolean IsEmployeeNameStartWith { get; set; }
        bool IsShowAll { get; set; }
        System.String ShowAdvanceText { get; set; }
        System.String SearchResultText { get; set; }
        Boolean ShowAdvance { get; set; }
    }
}
