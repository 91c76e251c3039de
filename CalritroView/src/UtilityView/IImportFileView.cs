/*
 * Defines the state an import screen exposes: file and type, task list, progress and validation
 * text, loaded data and an effective date.
 */
using System;
using System.Data;
using System.Collections;
using System.Collections.Generic;
using Calritro.View.Common;

namespace Calritro.View.UtilityView
{
    public interface IImportFileView : IBaseView, IMessages
    {
        string Title { get; set; }
        string FileName { get; set; }
        List<ImportTasks> TasksList { get; set; }
        ImportExportTypes ImportType { get; set; }
        int Progress { get; set; }
        string ValidationErrors { get; set; }
        /// <summary>
        /// Non-generic IList, so the element type is left to implementers.
        /// </summary>
        IList ExistingData { get; set; }
        int ObjectID { get; set; }
        DataSet Data { get; set; }
        DateTime EffectiveDate { get; set; }
        bool ImportFinancialDetails { get; set; }
    }
}
