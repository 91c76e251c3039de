// Stands in for CrystalDecisions.CrystalReports.Engine (Crystal Reports, a report renderer): a plain
// stand-in that lets the code run. A ReportDocument keeps the data source, parameter values and
// subreports it is given; its sections and report objects are those its report class adds.
// ExportToDisk writes the report's text, parameters and rows as a plain PDF; printing goes nowhere.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        private object dataSource;

        public ReportDocument()
        {
            Name = GetType().Name;
        }

        public string Name { get; set; }

        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();

        public ParameterFields ParameterFields { get; } = new ParameterFields();

        public Subreports Subreports { get; } = new Subreports();

        public PrintOptions PrintOptions { get; } = new PrintOptions();

        public void SetDataSource(object dataSource)
        {
            this.dataSource = dataSource;
        }

        public void SetParameterValue(string name, object value)
        {
            ParameterField field = ParameterFields[name];
            field.CurrentValues.Clear();
            field.CurrentValues.Add(new ParameterDiscreteValue { Value = value });
        }

        public void SetParameterValue(string name, object value, string subreport)
        {
            OpenSubreport(subreport).SetParameterValue(name, value);
        }

        /// <summary>The subreport of that name; one not yet held is added.</summary>
        public ReportDocument OpenSubreport(string subreportName)
        {
            ReportDocument subreport = Subreports[subreportName];
            if (subreport == null)
            {
                // Crystal Reports opens only the subreports its report design contains; this stub
                // makes a new, empty one for any name it is asked for.
                subreport = new ReportDocument { Name = subreportName };
                Subreports.Add(subreport);
            }
            return subreport;
        }

        public void ExportToDisk(ExportFormatType formatType, string fileName)
        {
            // The format type is ignored: every export is a plain PDF of the lines TextLines
            // builds, whereas Crystal Reports renders the laid-out report in the chosen format,
            // such as Word or Excel.
            File.WriteAllBytes(fileName, PlainPdf.Write(TextLines()));
        }

        /// <summary>No printer is driven here.</summary>
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
        }

        public void Close()
        {
            // Only the data source is dropped; parameter values, subreports and sections stay on
            // the object, whereas Crystal Reports unloads the whole report on Close.
            dataSource = null;
        }

        /// <summary>The report as plain lines: its name, the shown text objects, the parameter values
        /// and the rows of its data source.</summary>
        internal List<string> TextLines()
        {
            List<string> lines = new List<string> { Name, "" };
            foreach (Section section in ReportDefinition.Sections)
                foreach (ReportObject item in section.ReportObjects)
                    if (item is TextObject && !item.ObjectFormat.EnableSuppress && !string.IsNullOrEmpty(((TextObject)item).Text))
                        lines.Add(((TextObject)item).Text);
            lines.AddRange(ParameterLines(ParameterFields));
            foreach (DataTable table in Tables(dataSource))
            {
                lines.Add("");
                lines.Add(string.Join("  ", table.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
                foreach (DataRow row in table.Rows)
                    if (row.RowState != DataRowState.Deleted)
                        lines.Add(string.Join("  ", row.ItemArray.Select(v => Convert.ToString(v))));
            }
            foreach (ReportDocument subreport in Subreports)
                if (subreport.dataSource != null || subreport.ParameterFields.Count > 0)
                {
                    lines.Add("");
                    lines.AddRange(subreport.TextLines());
                }
            return lines;
        }

        internal static IEnumerable<string> ParameterLines(ParameterFields fields)
        {
            foreach (ParameterField field in fields)
                yield return field.ParameterFieldName + ": " + string.Join(", ", field.CurrentValues.OfType<ParameterDiscreteValue>().Select(v => Convert.ToString(v.Value)));
        }

        private static IEnumerable<DataTable> Tables(object source)
        {
            if (source is DataSet) return ((DataSet)source).Tables.Cast<DataTable>();
            if (source is DataTable) return new[] { (DataTable)source };
            if (source is DataView) return new[] { ((DataView)source).ToTable() };
            return Enumerable.Empty<DataTable>();
        }
    }

    /// <summary>A report class of the program: its report design is named by these properties.</summary>
    public class ReportClass : ReportDocument
    {
        /// <summary>
        /// These three properties are only stored here; Crystal Reports loads the report design
        /// from the embedded resource they name, while in this stub sections and objects exist only
        /// as a subclass adds them.
        /// </summary>
        public virtual string ResourceName { get; set; }

        public virtual bool NewGenerator { get; set; }

        public virtual string FullResourceName { get; set; }
    }

    public class PrintOptions
    {
        public PaperSize PaperSize { get; set; }

        public string PrinterName { get; set; } = "";
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();

        /// <summary>The report objects of every section.</summary>
        public ReportObjects ReportObjects
        {
            get
            {
                ReportObjects all = new ReportObjects();
                foreach (Section section in Sections)
                    foreach (ReportObject item in section.ReportObjects)
                        all.Add(item);
                return all;
            }
        }
    }

    public class Sections : IEnumerable
    {
        private readonly List<Section> sections = new List<Section>();

        public int Count
        {
            get { return sections.Count; }
        }

        public Section this[int index]
        {
            get { return sections[index]; }
        }

        public Section this[string name]
        {
            get { return sections.FirstOrDefault(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public void Add(Section section)
        {
            sections.Add(section);
        }

        public IEnumerator GetEnumerator()
        {
            return sections.GetEnumerator();
        }
    }

    public class Section
    {
        public Section(string name, AreaSectionKind kind, params ReportObject[] reportObjects)
        {
            Name = name;
            Kind = kind;
            foreach (ReportObject item in reportObjects) ReportObjects.Add(item);
        }

        public string Name { get; private set; }

        public AreaSectionKind Kind { get; private set; }

        public ReportObjects ReportObjects { get; } = new ReportObjects();
    }

    /// <summary>Report objects by position or name; a name the report does not hold gives Nothing.</summary>
    public class ReportObjects : IEnumerable
    {
        private readonly List<ReportObject> items = new List<ReportObject>();

        public int Count
        {
            get { return items.Count; }
        }

        public ReportObject this[int index]
        {
            get { return items[index]; }
        }

        public ReportObject this[string name]
        {
            get { return items.FirstOrDefault(o => string.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public void Add(ReportObject item)
        {
            items.Add(item);
        }

        public IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    public class Subreports : IEnumerable
    {
        private readonly List<ReportDocument> reports = new List<ReportDocument>();

        public int Count
        {
            get { return reports.Count; }
        }

        public ReportDocument this[int index]
        {
            get { return reports[index]; }
        }

        public ReportDocument this[string name]
        {
            get { return reports.FirstOrDefault(r => string.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public void Add(ReportDocument report)
        {
            reports.Add(report);
        }

        public IEnumerator GetEnumerator()
        {
            return reports.GetEnumerator();
        }
    }

    public class ObjectFormat
    {
        public bool EnableSuppress { get; set; }

        public bool EnableCanGrow { get; set; }
    }

    public abstract class ReportObject
    {
        protected ReportObject(string name, ReportObjectKind kind)
        {
            Name = name;
            Kind = kind;
        }

        public string Name { get; private set; }

        public ReportObjectKind Kind { get; private set; }

        public int Left { get; set; }

        public int Top { get; set; }

        public int Width { get; set; }

        public int Height { get; set; }

        public ObjectFormat ObjectFormat { get; } = new ObjectFormat();
    }

    public class TextObject : ReportObject
    {
        public TextObject(string name, string text = "") : base(name, ReportObjectKind.TextObject)
        {
            Text = text;
        }

        public string Text { get; set; }
    }

    public class LineObject : ReportObject
    {
        public LineObject(string name) : base(name, ReportObjectKind.LineObject)
        {
        }
    }

    public class BoxObject : ReportObject
    {
        public BoxObject(string name) : base(name, ReportObjectKind.BoxObject)
        {
        }
    }

    public class PictureObject : ReportObject
    {
        public PictureObject(string name) : base(name, ReportObjectKind.PictureObject)
        {
        }
    }

    public class SubreportObject : ReportObject
    {
        public SubreportObject(string name, string subreportName) : base(name, ReportObjectKind.SubreportObject)
        {
            SubreportName = subreportName;
        }

        public string SubreportName { get; private set; }
    }
}
