// Stand-in for the presentation program's COM interop (Microsoft.Office.Interop.PowerPoint). The
// program can't be had: Application (ProgId "PowerPoint.Application") opens .pptx files (a zip of
// XML parts) and ExportAsFixedFormat writes one PDF page per slide with the slide's text, through
// PDFsharp. Only the members this project calls are here.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Microsoft.Office.Core;

namespace Microsoft.Office.Interop.PowerPoint
{
    public enum PpFixedFormatType { ppFixedFormatTypeXPS = 1, ppFixedFormatTypePDF = 2 }
    public enum PpFixedFormatIntent { ppFixedFormatIntentScreen = 1, ppFixedFormatIntentPrint = 2 }
    public enum PpPrintHandoutOrder { ppPrintHandoutVerticalFirst = 1, ppPrintHandoutHorizontalFirst = 2 }
    public enum PpPrintOutputType { ppPrintOutputSlides = 1, ppPrintOutputNotesPages = 5, ppPrintOutputOutline = 6 }
    public enum PpPrintRangeType { ppPrintAll = 1, ppPrintSelection = 2, ppPrintCurrent = 3, ppPrintSlideRange = 4 }

    public class PrintRange { }

    [ComVisible(true), ProgId("PowerPoint.Application")]
    public class Application
    {
        public Application() { Presentations = new Presentations(this); }
        public Presentations Presentations { get; }
        public Presentation ActivePresentation => Presentations.Items.LastOrDefault() ?? throw new COMException("No presentation is open.");
        public void Quit() { foreach (var p in Presentations.Items.ToList()) p.Close(); }
    }

    public class Presentations
    {
        private readonly Application _app;
        internal readonly List<Presentation> Items = new List<Presentation>();
        internal Presentations(Application app) { _app = app; }
        public int Count => Items.Count;

        public Presentation Open(string FileName, MsoTriState ReadOnly = MsoTriState.msoFalse, MsoTriState Untitled = MsoTriState.msoFalse, MsoTriState WithWindow = MsoTriState.msoTrue)
        {
            var p = new Presentation(this, Path.GetFullPath(FileName));
            Items.Add(p);
            return p;
        }
    }

    public class Presentation
    {
        private readonly Presentations _owner;
        internal Presentation(Presentations owner, string path)
        {
            _owner = owner;
            FullName = path;
            Slides = OpenXmlFile.Parts(path, n => n.StartsWith("ppt/slides/slide") && n.EndsWith(".xml"))
                .Select(s => (IList<string>)OpenXmlFile.Paragraphs(s, "p", "t").ToList()).ToList();
        }

        public string FullName { get; }
        internal readonly List<IList<string>> Slides;

        public void ExportAsFixedFormat(string Path, PpFixedFormatType FixedFormatType, PpFixedFormatIntent Intent = PpFixedFormatIntent.ppFixedFormatIntentScreen,
            MsoTriState FrameSlides = MsoTriState.msoFalse, PpPrintHandoutOrder HandoutOrder = PpPrintHandoutOrder.ppPrintHandoutVerticalFirst,
            PpPrintOutputType OutputType = PpPrintOutputType.ppPrintOutputSlides, MsoTriState PrintHiddenSlides = MsoTriState.msoFalse,
            PrintRange PrintRange = null, PpPrintRangeType RangeType = PpPrintRangeType.ppPrintAll, string SlideShowName = "",
            bool IncludeDocProperties = false, bool KeepIRMSettings = true, bool DocStructureTags = true, bool BitmapMissingFonts = true,
            bool UseISO19005_1 = false, object ExternalExporter = null)
        {
            if (FixedFormatType != PpFixedFormatType.ppFixedFormatTypePDF) throw new NotSupportedException("Only PDF export is available.");
            PdfText.Write(Path, Slides, landscape: true);
        }

        public void Close() => _owner.Items.Remove(this);
    }
}
