// Stands in for CrystalDecisions.Shared (Crystal Reports, a report renderer): a plain stand-in.
// Parameter fields and values, the export format, paper sizes and the kinds of report parts.
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace CrystalDecisions.Shared
{
    public enum ExportFormatType
    {
        PortableDocFormat = 5
    }

    public enum PaperSize
    {
        DefaultPaperSize = 0,
        PaperA4 = 9,
        PaperEnvelope10 = 20
    }

    public enum ReportObjectKind
    {
        FieldObject = 1,
        TextObject = 2,
        LineObject = 3,
        BoxObject = 4,
        SubreportObject = 5,
        PictureObject = 8
    }

    public enum AreaSectionKind
    {
        ReportHeader = 1,
        PageHeader = 2,
        GroupHeader = 3,
        Detail = 4,
        GroupFooter = 5,
        PageFooter = 7,
        ReportFooter = 8
    }

    public abstract class ParameterValue
    {
    }

    public class ParameterDiscreteValue : ParameterValue
    {
        public object Value { get; set; }
    }

    public class ParameterValues : List<ParameterValue>
    {
    }

    public class ParameterField
    {
        public string ParameterFieldName { get; set; }

        public ParameterValues CurrentValues { get; } = new ParameterValues();
    }

    /// <summary>Fields are found by name; a name not yet held gets a new field, as a report holds
    /// every parameter its callers set.</summary>
    public class ParameterFields : IEnumerable
    {
        private readonly List<ParameterField> fields = new List<ParameterField>();

        public int Count
        {
            get { return fields.Count; }
        }

        public ParameterField this[int index]
        {
            get { return fields[index]; }
        }

        public ParameterField this[string name]
        {
            get
            {
                ParameterField field = fields.FirstOrDefault(f => string.Equals(f.ParameterFieldName, name, System.StringComparison.OrdinalIgnoreCase));
                if (field == null)
                {
                    field = new ParameterField { ParameterFieldName = name };
                    fields.Add(field);
                }
                return field;
            }
        }

        public void Add(ParameterField field)
        {
            fields.Add(field);
        }

        public IEnumerator GetEnumerator()
        {
            return fields.GetEnumerator();
        }
    }
}
