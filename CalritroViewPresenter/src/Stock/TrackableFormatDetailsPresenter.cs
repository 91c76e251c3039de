/*
 * Drives a details view for a single trackable format: it fills the lookup lists and field values
 * on load, validates and saves the edited fields, and deletes the current record after the user
 * confirms. The view's CurrentTrackableFormat is the shared state. Its ObjectID decides whether a
 * save is an insert or an update and whether delete acts, and it is replaced after a save and
 * nulled after a delete. After each successful save or delete, the view's Owner search view is
 * told to reload its list.
 */
using System;
using System.Linq;
using Calritro.View.StockView;
using Calritro.View.Common.wsStockAPI;
using Calritro.View.Model.Stock;
using wsStockAPI = Calritro.View.Common.wsStockAPI;
using wsUtilityAPI = Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.Presenter.Stock
{
    public class TrackableFormatDetailsPresenter
    {
        private ITrackableFormatDetailsView trackableFormatDetailsView = null;
        private TrackableFormatModel trackableFormatModel = null;

        /// <summary>
        /// Each presenter creates its own model instance. The view passed in is kept for the
        /// presenter's lifetime, and every read and write of form state goes through it.
        /// </summary>
        public TrackableFormatDetailsPresenter(ITrackableFormatDetailsView pTrackableFormatDetailsView)
        {
            trackableFormatModel = new TrackableFormatModel();
            trackableFormatDetailsView = pTrackableFormatDetailsView;
        }

        /// <summary>
        /// Copies the current format's fields into the view only when it is a stored record
        /// (ObjectID above zero). A null format, or an ID of zero or less as for a new record,
        /// falls through to ClearDetails so the form starts blank.
        /// </summary>
        private void BindTrackableFormat()
        {
            try
            {
                TrackableFormats trackableFormat = trackableFormatDetailsView.CurrentTrackableFormat;

                if (trackableFormat != null && trackableFormat.ObjectID > 0)
                {
                    trackableFormatDetailsView.TrackableFormatName = trackableFormat.Name;
                    trackableFormatDetailsView.Description = trackableFormat.Description;
                    trackableFormatDetailsView.DataTypeID = trackableFormat.DataType.ID;
                    trackableFormatDetailsView.TrackableFormatTypeID = trackableFormat.TypeID;
                    trackableFormatDetailsView.MinLength = trackableFormat.MinLength;
                    trackableFormatDetailsView.MaxLength = trackableFormat.MaxLength;
                    trackableFormatDetailsView.IsEnteredAtPOS = trackableFormat.IsEnteredAtPOS;
                }
                else
                {
                    ClearDetails();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void ClearDetails()
        {
            // CurrentTrackableFormat is set to null here, so OnDelete must not run until a format
            // is assigned again. It reads its ObjectID directly.
            trackableFormatDetailsView.CurrentTrackableFormat = null;
            trackableFormatDetailsView.TrackableFormatName = string.Empty;
            trackableFormatDetailsView.Description = string.Empty;
            trackableFormatDetailsView.DataTypeID = 0;
            trackableFormatDetailsView.TrackableFormatTypeID = 0;
            trackableFormatDetailsView.MinLength = 0;
            trackableFormatDetailsView.MaxLength = 0;
            trackableFormatDetailsView.IsEnteredAtPOS = false;
            trackableFormatDetailsView.ShowDelete = false;
        }

        /// <summary>
        /// Fetches all reference data in one call and splits it by its DataType value into the data
        /// type list and the trackable format type list.
        /// </summary>
        private void BindLookups()
        {
            try
            {
                var referenceDataList = trackableFormatModel.LookUpList();

                var dataTypeReferenceDataList =
                    referenceDataList.Where(p => p.DataType == (int)wsUtilityAPI.ReferenceType.DATA_TYPE).ToList();
                // The placeholder with ID 0 sits at index 0 of each list. ID 0 is the value
                // ValidateSave rejects, so leaving either list on this entry blocks a save.
                dataTypeReferenceDataList.Insert(0, new wsUtilityAPI.ReferenceData { ID = 0, Name = "<<None>>", DataType = (int)wsUtilityAPI.ReferenceType.DATA_TYPE });

                var trackableFormatTypeReferenceDataList =
                    referenceDataList.Where(
                        p => p.DataType == (int)wsUtilityAPI.ReferenceType.TRACKABLE_FORMAT_TYPE).ToList();
                trackableFormatTypeReferenceDataList.Insert(0, new wsUtilityAPI.ReferenceData { ID = 0, Name = "<<None>>", DataType = (int)wsUtilityAPI.ReferenceType.TRACKABLE_FORMAT_TYPE });

                trackableFormatDetailsView.DataTypeList = dataTypeReferenceDataList;
                trackableFormatDetailsView.TrackableFormatTypeList = trackableFormatTypeReferenceDataList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds a fresh TrackableFormats from the view's fields instead of editing
        /// CurrentTrackableFormat, carrying over only its ObjectID. It returns whatever the model
        /// hands back, and OnSave treats a null result as a failed save.
        /// </summary>
        private TrackableFormats Save()
        {
            TrackableFormats savedTrackable = null;
            try
            {
                savedTrackable = new wsStockAPI.TrackableFormats();
                savedTrackable.ObjectID = trackableFormatDetailsView.CurrentTrackableFormat != null
                                              ? trackableFormatDetailsView.CurrentTrackableFormat.ObjectID
                                              : 0;
                // Only the chosen data type's ID is sent; the reference object is given no other
                // values.
                savedTrackable.DataType = new wsStockAPI.ReferenceData { ID = trackableFormatDetailsView.DataTypeID };
                savedTrackable.Name = trackableFormatDetailsView.TrackableFormatName;
                savedTrackable.Description = trackableFormatDetailsView.Description;
                savedTrackable.MinLength = trackableFormatDetailsView.MinLength;
                savedTrackable.MaxLength = trackableFormatDetailsView.MaxLength;
                savedTrackable.TypeID = trackableFormatDetailsView.TrackableFormatTypeID;
                savedTrackable.IsEnteredAtPOS = trackableFormatDetailsView.IsEnteredAtPOS;

                // ObjectID 0, which also covers a null current format, marks an insert, and a
                // positive ID marks an update. A negative ID matches neither branch, so
                // ObjectState keeps the value the new object was created with.
                if (savedTrackable.ObjectID == 0)
                {
                    savedTrackable.ObjectState = wsStockAPI.ObjectState.New;
                }
                else if (savedTrackable.ObjectID > 0)
                {
                    savedTrackable.ObjectState = wsStockAPI.ObjectState.Update;
                }

                savedTrackable = trackableFormatModel.Save(savedTrackable);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return savedTrackable;
        }

        /// <summary>
        /// Gathers one message per missing field, joined with newlines, and returns an empty string
        /// when every check passes. For example, an empty name with no type chosen yields "Name is
        /// mandatory", a newline, then "Trackable Format Type is mandatory".
        /// </summary>
        private string ValidateSave()
        {
            string errorMessage = string.Empty;
            try
            {
                if (trackableFormatDetailsView.TrackableFormatName == string.Empty)
                {
                    errorMessage = "Name is mandatory";
                }
                if (trackableFormatDetailsView.DataTypeID == 0)
                {
                    if (errorMessage == string.Empty)
                        errorMessage = "Data Type is mandatory";
                    else
                        errorMessage += "\nData Type is mandatory";
                }
                if (trackableFormatDetailsView.TrackableFormatTypeID == 0)
                {
                    if (errorMessage == string.Empty)
                        errorMessage = "Trackable Format Type is mandatory";
                    else
                        errorMessage += "\nTrackable Format Type is mandatory";
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return errorMessage;
        }

        /// <summary>
        /// Runs when the form opens: the lookup lists are filled first, and the format's values are
        /// written into the view after them.
        /// </summary>
        public void OnFormLoad()
        {
            try
            {
                BindLookups();
                BindTrackableFormat();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Nothing is saved when validation fails; the joined messages go to ValidationMessage
        /// instead.
        /// </summary>
        public void OnSave()
        {
            try
            {
                //validate
                string errorMessage = ValidateSave();
                if (string.IsNullOrEmpty(errorMessage))
                {
                    TrackableFormats savedTrackable = Save();

                    if (savedTrackable != null)
                    {
                        trackableFormatDetailsView.ShowMessage = "Successfully Saved";
                        // Storing the returned object makes its ObjectID the current one, so a
                        // further save from the same form is sent as an update and OnDelete can
                        // act on it.
                        trackableFormatDetailsView.CurrentTrackableFormat = savedTrackable;
                        RefreshOwner(trackableFormatDetailsView.Owner);
                    }
                    else
                    {
                        trackableFormatDetailsView.ErrorMessage = "Failed to save";
                    }
                }
                else
                {
                    trackableFormatDetailsView.ValidationMessage = errorMessage;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Asks the given search view to reload its list so the saved or deleted change shows
        /// there; callers pass the Owner that TrackableFormatSearchPresenter assigns when it opens
        /// this form.
        /// </summary>
        public void RefreshOwner(ITrackableFormatSearchView seacrhView)
        {
            seacrhView.RefreshTrackableFormatList();
        }

        /// <summary>
        /// Acts only on a stored record (ObjectID above zero) and only after the user confirms;
        /// declining the prompt does nothing.
        /// </summary>
        public void OnDelete()
        {
            if (trackableFormatDetailsView.CurrentTrackableFormat.ObjectID > 0)
            {
                if (trackableFormatDetailsView.Confirm("Are you sure that you want to delete " +
                                                       trackableFormatDetailsView.TrackableFormatName + " ?"))
                {
                    try
                    {
                        // The delete request carries just the ObjectID and the Delete state; no
                        // other fields are copied from the view.
                        TrackableFormats deleteTrackable = new TrackableFormats();
                        deleteTrackable.ObjectID = trackableFormatDetailsView.CurrentTrackableFormat.ObjectID;

                        if (deleteTrackable.ObjectID > 0)
                        {
                            deleteTrackable.ObjectState = wsStockAPI.ObjectState.Delete;
                        }
                        deleteTrackable = trackableFormatModel.Delete(deleteTrackable);

                        if (deleteTrackable != null)
                        {
                            trackableFormatDetailsView.ShowMessage = "Successfully Deleted";
                            // ClearDetails also nulls CurrentTrackableFormat and hides the delete
                            // option, so the form is left as for a new record before the owner's
                            // list reloads.
                            ClearDetails();
                            RefreshOwner(trackableFormatDetailsView.Owner);
                        }
                        else
                        {
                            trackableFormatDetailsView.ErrorMessage = "Failed to Delete";
                        }
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
            }
        }
    }
}
