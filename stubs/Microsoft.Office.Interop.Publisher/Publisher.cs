// Stand-in for the desktop publishing program's COM interop (Microsoft.Office.Interop.Publisher):
// a plain one. Its files are in a closed binary format that no served package reads, so opening
// one fails with a message saying so; the caller reports the failure as it does any other.
using System;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Publisher
{
    public enum PbFixedFormatType { pbFixedFormatTypePDF = 2, pbFixedFormatTypeXPS = 1 }
    public enum PbFixedFormatIntent { pbIntentMinimum = 1, pbIntentStandard = 2, pbIntentPrinting = 3, pbIntentCommercial = 4 }
    public enum PbPrintStyle { pbPrintStyleDefault = -1 }

    [ComVisible(true), ProgId("Publisher.Application")]
    public class Application
    {
        public Document Open(string Filename, bool ReadOnly = false, bool AddToRecentFiles = true, int SaveChanges = 0) =>
            throw new NotSupportedException("The publishing program is not installed: " + System.IO.Path.GetFileName(Filename) + " can't be read here.");

        public void Quit() { }
    }

    public class Document
    {
        private Document() { }

        public void ExportAsFixedFormat(PbFixedFormatType Format, string Filename, PbFixedFormatIntent Intent = PbFixedFormatIntent.pbIntentStandard,
            bool IncludeDocumentProperties = true, int ColorDownsampleTarget = -1, int ColorDownsampleThreshold = -1, int MonoDownsampleTarget = -1,
            int MonoDownsampleThreshold = -1, int ColorCompression = -1, int MonoCompression = -1, int FromPage = -1, bool DocStructureTags = true,
            PbPrintStyle PrintStyle = PbPrintStyle.pbPrintStyleDefault, bool IncludeDocStructureTags = true, bool BitmapMissingFonts = true,
            bool UseISO19005_1 = false, object ExternalExporter = null) => throw new NotSupportedException();

        public void Close() { }
    }
}
