// Stands in for Microsoft.Office.Interop.Word (Microsoft Word, a host program): a plain stand-in.
// CreateObject("Word.Application") finds ApplicationClass by its ProgId. Documents open from their
// file; a document shows no mail-merge fields (its binary format is not read), SaveAs writes the
// opened file as it is, and printing goes nowhere.
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Word
{
    public enum WdSaveOptions
    {
        wdDoNotSaveChanges = 0
    }

    public interface Range
    {
        string Text { get; set; }
    }

    public interface MailMergeField
    {
        Range Code { get; }

        void Select();
    }

    [ProgId("Word.Application")]
    internal class ApplicationClass
    {
        public ApplicationClass()
        {
            Documents = new WordDocuments(this);
        }

        public bool Visible { get; set; }

        public WordDocuments Documents { get; private set; }

        public WordDocument ActiveDocument { get; internal set; }

        public WordSelection Selection { get; } = new WordSelection();

        public WordBasicCommands WordBasic { get; } = new WordBasicCommands();

        public void PrintOut()
        {
        }

        public void Quit(object SaveChanges = null)
        {
            Documents.Close();
        }
    }

    internal class WordDocuments
    {
        private readonly ApplicationClass application;
        private readonly List<WordDocument> open = new List<WordDocument>();

        internal WordDocuments(ApplicationClass application)
        {
            this.application = application;
        }

        public int Count => open.Count;

        public WordDocument Open(string FileName)
        {
            WordDocument document = new WordDocument(File.ReadAllBytes(FileName));
            open.Add(document);
            application.ActiveDocument = document;
            return document;
        }

        public void Close(object SaveChanges = null)
        {
            open.Clear();
            application.ActiveDocument = null;
        }
    }

    internal class WordDocument
    {
        private readonly byte[] content;

        internal WordDocument(byte[] content)
        {
            this.content = content;
        }

        public WordMailMerge MailMerge { get; } = new WordMailMerge();

        public void SaveAs(string FileName)
        {
            File.WriteAllBytes(FileName, content);
        }
    }

    internal class WordMailMerge
    {
        public List<MailMergeField> Fields { get; } = new List<MailMergeField>();
    }

    internal class WordSelection
    {
        public void TypeText(string Text)
        {
        }
    }

    internal class WordBasicCommands
    {
        public void FilePrintSetup(string Printer, int DoNotSetAsSysDefault)
        {
        }
    }
}
