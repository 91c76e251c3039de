/*
 * Declares a trackable format search view with a list of formats, a read-only selected format, and
 * a method to refresh the list.
 */
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsStockAPI;

namespace Calritro.View.StockView
{
    public interface ITrackableFormatSearchView : IBaseView
    {
        List<TrackableFormats> TrackableFormatList { get; set; }
        TrackableFormats SelectedTrackable { get;}
        void RefreshTrackableFormatList();
    }
}
