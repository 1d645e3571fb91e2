// Stand-in for the word processor's COM interop (Microsoft.Office.Interop.Word). The program can't
// be had: Application (ProgId "Word.Application") opens .docx files (a zip of XML parts) into their
// paragraphs; a field's Update recomputes DOCPROPERTY fields from the document's properties, and
// ExportAsFixedFormat writes the paragraphs' text as a PDF through PDFsharp. Only the members this
// project calls are here.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Microsoft.Office.Core;

namespace Microsoft.Office.Interop.Word
{
    public enum WdExportFormat { wdExportFormatPDF = 17, wdExportFormatXPS = 18 }
    public enum WdExportOptimizeFor { wdExportOptimizeForPrint = 0, wdExportOptimizeForOnScreen = 1 }
    public enum WdExportRange { wdExportAllDocument = 0, wdExportSelection = 1, wdExportCurrentPage = 2, wdExportFromTo = 3 }
    public enum WdExportItem { wdExportDocumentContent = 0, wdExportDocumentWithMarkup = 7 }
    public enum WdExportCreateBookmarks { wdExportCreateNoBookmarks = 0, wdExportCreateHeadingBookmarks = 1, wdExportCreateWordBookmarks = 2 }

    [ComVisible(true), ProgId("Word.Application")]
    public class Application
    {
        public Application() { Documents = new Documents(this); }
        public bool Visible { get; set; }
        public Documents Documents { get; }
        /// <summary>
        /// Unlike Word, which gives the document that has the focus, this stub gives the one opened
        /// last. Like Word, it throws when no document is open.
        /// </summary>
        public Document ActiveDocument => Documents.Items.LastOrDefault() ?? throw new COMException("No document is open.");

        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            // Closing here only removes each document from the list. Unlike Word, nothing is saved
            // whatever SaveChanges says, and no process ends.
            foreach (var d in Documents.Items.ToList()) d.Close(SaveChanges);
        }
    }

    public class Documents : IEnumerable
    {
        private readonly Application _app;
        internal readonly List<Document> Items = new List<Document>();
        internal Documents(Application app) { _app = app; }
        public int Count => Items.Count;
        public IEnumerator GetEnumerator() => Items.ToList().GetEnumerator();

        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null,
            object WritePasswordTemplate = null, object Format = null, object Encoding = null, object Visible = null)
        {
            // Every argument but FileName is ignored, and only the word/document.xml part is read.
            // Word would also open headers, footers, notes and other formats.
            var d = new Document(this, Path.GetFullPath(Convert.ToString(FileName)));
            Items.Add(d);
            return d;
        }
    }

    /// <summary>A piece of a paragraph: plain text, or a field with its code and shown result.</summary>
    internal sealed class Piece
    {
        internal string Text;
        internal string Code;
        internal bool IsField => Code != null;
    }

    public class Field
    {
        private readonly Document _doc;
        internal readonly Piece Piece;
        internal Field(Document doc, Piece piece) { _doc = doc; Piece = piece; }
        public string Code => Piece.Code;
        public string Result => Piece.Text;

        /// <summary>Recomputes a DOCPROPERTY field from the document's properties; other fields keep their result.</summary>
        public bool Update()
        {
            var m = Regex.Match(Piece.Code ?? "", @"^\s*DOCPROPERTY\s+(""([^""]+)""|(\S+))", RegexOptions.IgnoreCase);
            if (!m.Success) return true;
            string name = m.Groups[2].Success ? m.Groups[2].Value : m.Groups[3].Value;
            var p = _doc.CustomDocumentProperties.Cast<DocumentProperty>().Concat(_doc.BuiltInDocumentProperties.Cast<DocumentProperty>())
                .FirstOrDefault(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
            Piece.Text = p == null ? "Error! Unknown document property name." : Convert.ToString(p.Value);
            return p != null;
        }
    }

    public class Fields : IEnumerable
    {
        private readonly List<Field> _items;
        internal Fields(List<Field> items) { _items = items; }
        public int Count => _items.Count;
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
        /// <summary>
        /// Unlike Word, which returns 0 or the index of the first field that failed, this stub
        /// returns how many fields failed.
        /// </summary>
        public int Update() { int bad = 0; foreach (var f in _items) if (!f.Update()) bad++; return bad; }
    }

    public class Range
    {
        private readonly Document _doc;
        internal Range(Document doc) { _doc = doc; }
        public Fields Fields => new Fields(_doc.Paragraphs.SelectMany(p => p).Where(x => x.IsField).Select(x => new Field(_doc, x)).ToList());
        /// <summary>
        /// Word ends the content with a paragraph mark, but this join puts "\r" only between
        /// paragraphs, so the text has no trailing "\r".
        /// </summary>
        public string Text => string.Join("\r", _doc.Paragraphs.Select(p => string.Concat(p.Select(x => x.Text))));
    }

    public class StoryRanges : IEnumerable
    {
        private readonly Document _doc;
        internal StoryRanges(Document doc) { _doc = doc; }
        public int Count => 1;
        /// <summary>
        /// Only the main text story is given, never the header, footer or note stories that Word
        /// lists when a document has them.
        /// </summary>
        public IEnumerator GetEnumerator() => new[] { new Range(_doc) }.GetEnumerator();
    }

    public class Document
    {
        private readonly Documents _owner;
        private DocumentProperties _builtIn, _custom;
        internal readonly List<List<Piece>> Paragraphs;

        internal Document(Documents owner, string path)
        {
            _owner = owner;
            FullName = path;
            Paragraphs = OpenXmlFile.Parts(path, n => n == "word/document.xml").SelectMany(Read).ToList();
        }

        public string FullName { get; }
        public string Name => Path.GetFileName(FullName);
        public StoryRanges StoryRanges => new StoryRanges(this);
        public Range Content => new Range(this);
        public Fields Fields => Content.Fields;

        public DocumentProperties BuiltInDocumentProperties { get { LoadProperties(); return _builtIn; } }
        public DocumentProperties CustomDocumentProperties { get { LoadProperties(); return _custom; } }

        private void LoadProperties()
        {
            if (_builtIn != null) return;
            _builtIn = new DocumentProperties();
            _custom = new DocumentProperties();
            OpenXmlFile.ReadProperties(FullName, _builtIn, _custom);
        }

        /// <summary>The paragraphs of the body, with simple and complex fields kept apart from the text.</summary>
        private static IEnumerable<List<Piece>> Read(XDocument part)
        {
            foreach (var p in part.Descendants().Where(e => e.Name.LocalName == "p"))
            {
                var pieces = new List<Piece>();
                Piece field = null; bool inResult = false;
                foreach (var e in p.Descendants())
                {
                    switch (e.Name.LocalName)
                    {
                        case "fldSimple":
                            pieces.Add(new Piece { Code = (string)e.Attributes().FirstOrDefault(a => a.Name.LocalName == "instr") ?? "", Text = string.Concat(e.Descendants().Where(t => t.Name.LocalName == "t").Select(t => t.Value)) });
                            break;
                        case "fldChar":
                            var type = (string)e.Attributes().FirstOrDefault(a => a.Name.LocalName == "fldCharType");
                            if (type == "begin") { field = new Piece { Code = "", Text = "" }; pieces.Add(field); inResult = false; }
                            else if (type == "separate") inResult = true;
                            else if (type == "end") { field = null; inResult = false; }
                            break;
                        case "instrText":
                            if (field != null) field.Code += e.Value;
                            break;
                        case "t":
                            if (e.Ancestors().Any(a => a.Name.LocalName == "fldSimple")) break;
                            if (field != null) { if (inResult) field.Text += e.Value; }
                            else pieces.Add(new Piece { Text = e.Value });
                            break;
                        case "tab":
                            if (field == null) pieces.Add(new Piece { Text = "\t" });
                            break;
                    }
                }
                yield return pieces;
            }
        }

        public void ExportAsFixedFormat(string OutputFileName, WdExportFormat ExportFormat, bool OpenAfterExport = false,
            WdExportOptimizeFor OptimizeFor = WdExportOptimizeFor.wdExportOptimizeForPrint, WdExportRange Range = WdExportRange.wdExportAllDocument,
            int From = 1, int To = 1, WdExportItem Item = WdExportItem.wdExportDocumentContent, bool IncludeDocProps = false, bool KeepIRM = true,
            WdExportCreateBookmarks CreateBookmarks = WdExportCreateBookmarks.wdExportCreateNoBookmarks, bool DocStructureTags = true,
            bool BitmapMissingFonts = true, bool UseISO19005_1 = false, object FixedFormatExtClassPtr = null)
        {
            // Word can also write XPS; here that throws. Range, bookmarks, tags and the other
            // options are ignored, and the PDF holds only plain paragraph text.
            if (ExportFormat != WdExportFormat.wdExportFormatPDF) throw new NotSupportedException("Only PDF export is available.");
            PdfText.Write(OutputFileName, new[] { (IList<string>)Paragraphs.Select(p => string.Concat(p.Select(x => x.Text))).ToList() });
        }

        /// <summary>
        /// SaveChanges is ignored and nothing is ever written back to the file, unlike Word.
        /// </summary>
        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null) => _owner.Items.Remove(this);
    }
}
