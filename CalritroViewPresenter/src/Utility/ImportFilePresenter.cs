/*
 * Builds a presenter that pairs the view passed in by the caller with a new model of its own, and
 * holds a file name that starts empty.
 */
#region Namespace
using Calritro.View.Common;
using static Calritro.View.Common.Common;
using Calritro.View.Common.wsDocumentAPI;
using Calritro.View.Common.wsPriceBookAPI;
using Calritro.View.Common.wsStockAPI;
using Calritro.View.Model.Utility;
using Calritro.View.UtilityView;
#endregion

namespace Calritro.View.Presenter.Utility
{
    public partial class ImportFilePresenter
    {
        #region Declaration
        IImportFileView importFileView = null;
        ImportFileModel importFileModel = null;
        /// <summary>
        /// Starts as an empty string rather than null, so it can be read before a name is set.
        /// </summary>
        string fileName = string.Empty;
        #endregion

        #region Constructor
        public ImportFilePresenter(IImportFileView pimportFileView)
        {
            // Each presenter creates its own model, while the view comes from the caller.
            importFileModel = new ImportFileModel();
            importFileView = pimportFileView;
        }
        #endregion
    }
}
