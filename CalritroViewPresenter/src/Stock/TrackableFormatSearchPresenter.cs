/*
 * Fills a search view with the full list of trackable formats, and opens a details view either
 * blank for a new format or preloaded with the selected one. In both cases the details view's
 * Owner is set to this search view, which lets TrackableFormatDetailsPresenter refresh the list
 * after it saves or deletes.
 */
using System;
using Calritro.View.StockView;
using Calritro.View.Model.Stock;

namespace Calritro.View.Presenter.Stock
{
    public class TrackableFormatSearchPresenter
    {
        private ITrackableFormatSearchView trackableFormatSearchView = null;
        private TrackableFormatModel trackableFormatModel = null;

        public TrackableFormatSearchPresenter(ITrackableFormatSearchView trackableFormatSearchView)
        {
            trackableFormatModel = new TrackableFormatModel();
            this.trackableFormatSearchView = trackableFormatSearchView;
        }

        private void BindTrackableFormats()
        {
            try
            {
                var trackableFormatList = trackableFormatModel.List();
                trackableFormatSearchView.TrackableFormatList = trackableFormatList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void LoadForm()
        {
            try
            {
                BindTrackableFormats();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Opens the details view with delete hidden and without assigning CurrentTrackableFormat,
        /// leaving the details presenter to treat it as a new record when none is set.
        /// </summary>
        public void ViewNewTrackableFormatDetail(ITrackableFormatDetailsView dtlVw)
        {
            try
            {
                ITrackableFormatDetailsView viewNewTrackableFormat = dtlVw;
                viewNewTrackableFormat.Owner = trackableFormatSearchView;
                viewNewTrackableFormat.ShowDelete = false;
                viewNewTrackableFormat.LoadForm(true, 1);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Does nothing unless a stored format (ObjectID above zero) is selected. The selected
        /// object itself is handed to the details view as its current format.
        /// </summary>
        public void SelectTrackableFormatDetail(ITrackableFormatDetailsView dtlVw)
        {
            try
            {
                if (trackableFormatSearchView.SelectedTrackable != null &&
                    trackableFormatSearchView.SelectedTrackable.ObjectID > 0)
                {
                    ITrackableFormatDetailsView trackableFormatDetailsView = dtlVw;
                    trackableFormatDetailsView.CurrentTrackableFormat = trackableFormatSearchView.SelectedTrackable;

                    trackableFormatDetailsView.Owner = trackableFormatSearchView;
                    trackableFormatDetailsView.LoadForm(true, 1);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
