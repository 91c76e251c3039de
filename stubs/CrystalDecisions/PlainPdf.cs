// Part of the Crystal Reports stand-in: writes lines of text as a plain PDF (Helvetica, A4 pages).
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal static class PlainPdf
    {
        private const int LinesPerPage = 64;

        public static byte[] Write(IList<string> lines)
        {
            List<List<string>> pages = new List<List<string>>();
            for (int i = 0; i < lines.Count || pages.Count == 0; i += LinesPerPage)
                pages.Add(lines.Skip(i).Take(LinesPerPage).ToList());

            // Objects: 1 catalog, 2 page tree, 3 font, then a page and its content per page.
            List<string> objects = new List<string>
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [" + string.Join(" ", pages.Select((p, n) => (4 + 2 * n) + " 0 R")) + "] /Count " + pages.Count + " >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"
            };
            for (int n = 0; n < pages.Count; n++)
            {
                // Every line is written in one font size and line spacing down from the top left,
                // with no wrapping, so long lines run past the page edge, and no layout, fonts or
                // pictures of the report are carried over.
                StringBuilder content = new StringBuilder("BT /F1 9 Tf 11 TL 40 800 Td\n");
                foreach (string line in pages[n]) content.Append('(').Append(Escape(line)).Append(") '\n");
                content.Append("ET");
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (5 + 2 * n) + " 0 R >>");
                objects.Add("<< /Length " + content.Length + " >>\nstream\n" + content + "\nendstream");
            }

            Encoding latin = Encoding.GetEncoding(1252);
            using (MemoryStream stream = new MemoryStream())
            {
                List<long> offsets = new List<long>();
                WriteText(stream, latin, "%PDF-1.4\n");
                for (int i = 0; i < objects.Count; i++)
                {
                    offsets.Add(stream.Position);
                    WriteText(stream, latin, (i + 1) + " 0 obj\n" + objects[i] + "\nendobj\n");
                }
                long xref = stream.Position;
                StringBuilder trailer = new StringBuilder("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n");
                foreach (long offset in offsets) trailer.Append(offset.ToString("0000000000")).Append(" 00000 n \n");
                trailer.Append("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
                WriteText(stream, latin, trailer.ToString());
                return stream.ToArray();
            }
        }

        private static string Escape(string line)
        {
            StringBuilder text = new StringBuilder();
            foreach (char c in line ?? "")
            {
                if (c == '(' || c == ')' || c == '\\') text.Append('\\');
                text.Append(c < ' ' ? ' ' : c);
            }
            return text.ToString();
        }

        private static void WriteText(Stream stream, Encoding encoding, string text)
        {
            byte[] bytes = encoding.GetBytes(text);
            stream.Write(bytes, 0, bytes.Length);
        }
    }
}
