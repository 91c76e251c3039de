// Stands in for CrystalDecisions.Windows.Forms (the Crystal Reports viewer): a plain stand-in. The
// viewer is a control that shows the text, parameters and rows of its report source as plain text,
// with the parameter values given to the viewer.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;

namespace CrystalDecisions.Windows.Forms
{
    public enum ToolPanelViewType
    {
        None = 0
    }

    public class ExceptionEventArgs : EventArgs
    {
        public ExceptionEventArgs(Exception exception)
        {
            Exception = exception;
        }

        public Exception Exception { get; private set; }

        public bool Handled { get; set; }
    }

    public delegate void ExceptionEventHandler(object source, ExceptionEventArgs e);

    public class CrystalReportViewer : UserControl
    {
        private readonly TextBox page = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill };
        private object reportSource;

        public event ExceptionEventHandler Error;

        public CrystalReportViewer()
        {
            Controls.Add(page);
        }

        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                ShowReport();
            }
        }

        public ParameterFields ParameterFieldInfo { get; set; }

        public int ActiveViewIndex { get; set; }

        public bool DisplayGroupTree { get; set; }

        public bool DisplayToolbar { get; set; }

        public bool DisplayStatusBar { get; set; }

        public bool DisplayBackgroundEdge { get; set; }

        public bool EnableDrillDown { get; set; }

        public bool ShowRefreshButton { get; set; }

        public string SelectionFormula { get; set; }

        public string ViewTimeSelectionFormula { get; set; }

        public ToolPanelViewType ToolPanelView { get; set; }

        public void Zoom(int zoomLevel)
        {
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            ShowReport();
        }

        private void ShowReport()
        {
            ReportDocument report = reportSource as ReportDocument;
            try
            {
                List<string> lines = report == null ? new List<string>() : report.TextLines();
                if (ParameterFieldInfo != null) lines.AddRange(ReportDocument.ParameterLines(ParameterFieldInfo));
                page.Lines = lines.ToArray();
            }
            catch (Exception ex)
            {
                ExceptionEventArgs args = new ExceptionEventArgs(ex);
                Error?.Invoke(this, args);
                if (!args.Handled) throw;
            }
        }
    }
}
