/*
 * Declares a trackable format details view: name, description, data type and format type with
 * their reference lists, length bounds, a POS-entry flag, the owning search view, the format being
 * edited and a write-only delete switch.
 */
using System;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsStockAPI;

namespace Calritro.View.StockView
{
    public interface ITrackableFormatDetailsView : IBaseView, IMessages
    {
         System.String TrackableFormatName { get; set; }
         System.String Description { get; set; }
         Int32 DataTypeID { get; set; }
         List<Calritro.View.Common.wsUtilityAPI.ReferenceData> DataTypeList { get; set; }
         Int32 TrackableFormatTypeID { get; set; }
         List<Calritro.View.Common.wsUtilityAPI.ReferenceData> TrackableFormatTypeList { get; set; }
         /// <summary>
         /// Two plain ints; nothing declared here keeps MinLength at or below MaxLength.
         /// </summary>
         Int32 MinLength { get; set; }
         Int32 MaxLength { get; set; }
         Boolean IsEnteredAtPOS { get; set; }

         /// <summary>
         /// Points back at the search view, so the details view can reach that view's
         /// RefreshTrackableFormatList.
         /// </summary>
         ITrackableFormatSearchView Owner { get; set; }
         TrackableFormats CurrentTrackableFormat { get; set; }
         /// <summary>
         /// Write-only, so callers can show or hide delete but cannot read the current state.
         /// </summary>
         bool ShowDelete { set; }
    }
}
