// Stand-in for the diagram program's COM interop (Microsoft.Office.Interop.Visio). The program
// can't be had: Application (ProgId "Visio.Application") opens .vsdx files (a zip of XML parts) and
// ExportAsFixedFormat writes one PDF page per drawing page with the text of its shapes, through
// PDFsharp. Only the members this project calls are here.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Microsoft.Office.Core;

namespace Microsoft.Office.Interop.Visio
{
    public enum VisFixedFormatTypes { visFixedFormatPDF = 1, visFixedFormatXPS = 2 }
    public enum VisDocExIntent { visDocExIntentScreen = 0, visDocExIntentPrint = 1 }
    public enum VisPrintOutRange { visPrintAll = 0, visPrintCurrentPage = 2, visPrintFromTo = 1, visPrintSelection = 3 }

    [ComVisible(true), ProgId("Visio.Application")]
    public class Application
    {
        public Application() { Documents = new Documents(); }
        public Documents Documents { get; }
        public void Quit() { foreach (var d in Documents.Items.ToList()) d.Close(); }
    }

    public class Documents
    {
        internal readonly List<Document> Items = new List<Document>();
        public int Count => Items.Count;

        public Document Open(string FileName)
        {
            var d = new Document(this, Path.GetFullPath(FileName));
            Items.Add(d);
            return d;
        }
    }

    public class Document
    {
        private readonly Documents _owner;
        internal readonly List<IList<string>> Pages;

        internal Document(Documents owner, string path)
        {
            _owner = owner;
            FullName = path;
            Pages = OpenXmlFile.Parts(path, n => n.StartsWith("visio/pages/page") && n.EndsWith(".xml"))
                .Select(p => (IList<string>)p.Descendants().Where(e => e.Name.LocalName == "Text").Select(e => e.Value.Trim()).Where(t => t.Length > 0).ToList()).ToList();
        }

        public string FullName { get; }

        public void ExportAsFixedFormat(VisFixedFormatTypes FixedFormat, string OutputFileName, int Intent, VisPrintOutRange PrintRange,
            int FromPage = 1, int ToPage = -1, bool ColorAsBlack = false, bool IncludeBackground = true, bool IncludeDocumentProperties = true,
            bool IncludeStructureTags = true, bool UseISO19005_1 = false, object FixedFormatExtClass = null)
        {
            if (FixedFormat != VisFixedFormatTypes.visFixedFormatPDF) throw new NotSupportedException("Only PDF export is available.");
            int last = ToPage < 0 ? Pages.Count : Math.Min(ToPage, Pages.Count);
            var pages = PrintRange == VisPrintOutRange.visPrintFromTo ? Pages.Skip(FromPage - 1).Take(last - FromPage + 1) : Pages;
            PdfText.Write(OutputFileName, pages.ToList(), landscape: true);
        }

        public void Close() => _owner.Items.Remove(this);
    }
}
