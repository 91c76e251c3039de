// Stands in for Spire.Pdf (PDF printing): a plain stand-in. A document reads its file (a missing
// file fails); printing goes nowhere.
using System;
using System.IO;

namespace Spire.Pdf
{
    public class PdfDocument : IDisposable
    {
        public PdfPrintSettings PrintSettings { get; } = new PdfPrintSettings();

        public string PrinterName { get; set; }

        public void LoadFromFile(string filename)
        {
            File.ReadAllBytes(filename);
        }

        public void Print()
        {
        }

        public void Dispose()
        {
        }
    }

    public class PdfPrintSettings
    {
        public bool Color { get; set; }

        public bool Landscape { get; set; }

        public string PrinterName { get; set; }
    }
}
