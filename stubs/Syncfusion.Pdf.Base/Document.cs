// Stand-in for the PDF library's documents and pages (Syncfusion.Pdf, .Parsing): a document holds
// a PDFsharp document; its bookmarks, link annotations and form buttons are kept here and written
// into a copy of it on each Save, so that saving twice adds nothing twice.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using PdfSharp.Drawing;
using PdfSharp.Pdf.IO;
using Syncfusion.Pdf.Graphics;
using Syncfusion.Pdf.Interactive;
using Syncfusion.Pdf.Parsing;
using X = PdfSharp.Pdf;

namespace Syncfusion.Pdf
{
    public static class PdfPageSize
    {
        public static readonly SizeF A4 = new SizeF(595f, 842f);
        public static readonly SizeF A3 = new SizeF(842f, 1190f);
        public static readonly SizeF Letter = new SizeF(612f, 792f);
    }

    public enum PdfPageOrientation { Portrait, Landscape }
    public enum PdfPageMode { UseNone, UseOutlines, UseThumbs, FullScreen, UseOC, UseAttachments }
    public enum PdfFilePathType { Relative, Absolute }
    public enum PdfTagType { Figure, Paragraph, Table, Document }

    public class PdfTag { }

    public class PdfStructureElement : PdfTag
    {
        public PdfStructureElement(PdfTagType tagType) { TagType = tagType; }
        public PdfTagType TagType { get; }
        public string Title { get; set; }
    }

    public class PdfPaddings
    {
        public PdfPaddings() { }
        public PdfPaddings(float left, float right, float top, float bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public float Left { get; set; }
        public float Right { get; set; }
        public float Top { get; set; }
        public float Bottom { get; set; }
        public float All { set { Left = Right = Top = Bottom = value; } }
    }

    public class PdfMargins : PdfPaddings
    {
        public PdfMargins() : base(40, 40, 40, 40) { }
    }

    public class PdfBorders
    {
        public PdfPen All { get; set; }
    }

    public class PdfPageSettings
    {
        private SizeF _size = PdfPageSize.A4;
        public SizeF Size { get => _size; set => _size = value; }
        public PdfPageOrientation Orientation { get; set; }
        public PdfMargins Margins { get; set; } = new PdfMargins();

        /// <summary>The page size as laid out: the long side across in landscape.</summary>
        internal SizeF Oriented => Orientation == PdfPageOrientation.Landscape
            ? new SizeF(Math.Max(_size.Width, _size.Height), Math.Min(_size.Width, _size.Height))
            : new SizeF(Math.Min(_size.Width, _size.Height), Math.Max(_size.Width, _size.Height));
        public float Width => Oriented.Width;
        public float Height => Oriented.Height;
    }

    public class PdfViewerPreferences
    {
        public PdfPageMode PageMode { get; set; }
    }

    public class PdfAnnotationCollection : IEnumerable
    {
        internal readonly List<PdfAnnotation> Items = new List<PdfAnnotation>();
        internal int Existing;
        public void Add(PdfAnnotation annotation) => Items.Add(annotation);
        public int Count => Existing + Items.Count;
        /// <summary>
        /// Enumerates only the annotations added through Add, while Count also includes those the
        /// page already had; Syncfusion enumerates every annotation of the page.
        /// </summary>
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class PdfPageLayerCollection
    {
        internal PdfPageLayerCollection(int count) { Count = count; }
        public int Count { get; }
    }

    public abstract class PdfPageBase
    {
        internal PdfPageBase(PdfDocumentBase document, X.PdfPage inner, PdfPaddings margins)
        {
            Document = document;
            Inner = inner;
            Margins = margins ?? new PdfPaddings();
            Graphics = new PdfGraphics(this);
            Annotations = new PdfAnnotationCollection { Existing = inner.Annotations.Count };
        }

        internal PdfDocumentBase Document { get; }
        internal X.PdfPage Inner { get; set; }
        internal PdfPaddings Margins { get; }
        public PdfGraphics Graphics { get; }
        public PdfAnnotationCollection Annotations { get; }
        public SizeF Size => new SizeF((float)Inner.Width.Point, (float)Inner.Height.Point);

        public SizeF GetClientSize() => new SizeF(Size.Width - Margins.Left - Margins.Right, Size.Height - Margins.Top - Margins.Bottom);

        public PdfPageLayerCollection Layers
        {
            get
            {
                var props = Inner.Resources.Elements.GetDictionary("/Properties");
                return new PdfPageLayerCollection(props?.Elements.Count ?? 0);
            }
        }

        /// <summary>The text shown by the page's content (its Tj/TJ operators), lines joined.</summary>
        public string ExtractText()
        {
            var sb = new System.Text.StringBuilder();
            Collect(X.Content.ContentReader.ReadContent(Inner), sb);
            return sb.ToString();
        }

        /// <summary>
        /// Operand strings are appended as they stand in the content stream, with no decoding
        /// through the font's encoding or ToUnicode map, both of which Syncfusion's text extraction
        /// applies.
        /// </summary>
        private static void Collect(X.Content.Objects.CObject obj, System.Text.StringBuilder sb)
        {
            if (obj is X.Content.Objects.COperator op)
            {
                if (op.OpCode.Name == "Tj" || op.OpCode.Name == "'" || op.OpCode.Name == "\"" || op.OpCode.Name == "TJ")
                    foreach (var o in op.Operands) Collect(o, sb);
                else if (op.OpCode.Name == "T*" || op.OpCode.Name == "Td" || op.OpCode.Name == "TD") sb.AppendLine();
            }
            else if (obj is X.Content.Objects.CString s) sb.Append(s.Value);
            else if (obj is X.Content.Objects.CSequence seq) foreach (var o in seq) Collect(o, sb);
        }

        /// <summary>The page's image objects; JPEG data is decoded, others are given at their declared size.</summary>
        public Image[] ExtractImages()
        {
            var list = new List<Image>();
            var xobjects = Inner.Resources.Elements.GetDictionary("/XObject");
            if (xobjects == null) return list.ToArray();
            foreach (var key in xobjects.Elements.Keys)
            {
                var item = xobjects.Elements.GetReference(key)?.Value as X.PdfDictionary ?? xobjects.Elements.GetDictionary(key);
                if (item == null || item.Elements.GetName("/Subtype") != "/Image") continue;
                Image img = null;
                if (item.Elements.GetName("/Filter") == "/DCTDecode" && item.Stream != null)
                    try { img = Image.FromStream(new MemoryStream(item.Stream.Value)); } catch (ArgumentException) { }
                // Images that are not JPEG come back as blank bitmaps of the declared width and
                // height, whereas Syncfusion decodes their pixel data.
                list.Add(img ?? new Bitmap(Math.Max(1, item.Elements.GetInteger("/Width")), Math.Max(1, item.Elements.GetInteger("/Height"))));
            }
            return list.ToArray();
        }
    }

    public class PdfPage : PdfPageBase
    {
        internal PdfPage(PdfDocumentBase document, X.PdfPage inner, PdfPaddings margins) : base(document, inner, margins) { }
    }

    public class PdfPageCollection : IEnumerable
    {
        private readonly PdfDocumentBase _doc;
        internal PdfPageCollection(PdfDocumentBase doc) { _doc = doc; }
        public int Count => _doc.PageList.Count;
        public PdfPage this[int index] => (PdfPage)_doc.PageList[index];
        public IEnumerator GetEnumerator() => _doc.PageList.ToList().GetEnumerator();

        /// <summary>Adds a blank page of the document's page settings.</summary>
        public PdfPage Add()
        {
            var s = ((PdfDocument)_doc).PageSettings;
            var p = _doc.Inner.AddPage();
            p.Width = XUnit.FromPoint(s.Width);
            p.Height = XUnit.FromPoint(s.Height);
            var page = new PdfPage(_doc, p, new PdfPaddings(s.Margins.Left, s.Margins.Right, s.Margins.Top, s.Margins.Bottom));
            _doc.PageList.Add(page);
            return page;
        }

        public void Remove(PdfPageBase page) => _doc.RemovePage(page);
    }

    public class PdfFormFieldCollection : IEnumerable
    {
        internal readonly List<object> Items = new List<object>();
        /// <summary>
        /// Only button fields can be added in this stub; Syncfusion's collection takes any
        /// PdfField.
        /// </summary>
        public void Add(PdfButtonField field) => Items.Add(field);
        public int Count => Items.Count;
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class PdfForm
    {
        public PdfFormFieldCollection Fields { get; } = new PdfFormFieldCollection();
    }

    public abstract class PdfDocumentBase
    {
        internal X.PdfDocument Inner;
        internal readonly List<PdfPageBase> PageList = new List<PdfPageBase>();
        public PdfBookmarkBase Bookmarks { get; } = new PdfBookmarkBase();
        public PdfViewerPreferences ViewerPreferences { get; } = new PdfViewerPreferences();
        internal PdfForm OwnForm { get; } = new PdfForm();

        internal int IndexOf(PdfPageBase page) => PageList.IndexOf(page);

        internal void RemovePage(PdfPageBase page)
        {
            page.Graphics.Release();
            Inner.Pages.Remove(page.Inner);
            PageList.Remove(page);
            Bookmarks.DropPage(page);
        }

        /// <summary>Imports every page of another document after the last one, with its bookmarks.</summary>
        internal void Import(PdfLoadedDocument source)
        {
            var import = PdfReader.Open(new MemoryStream(source.ToBytes()), PdfDocumentOpenMode.Import);
            var map = new Dictionary<PdfPageBase, PdfPageBase>();
            for (int i = 0; i < import.PageCount; i++)
            {
                var added = Inner.AddPage(import.Pages[i]);
                var page = new PdfPage(this, added, null);
                PageList.Add(page);
                if (i < source.PageList.Count) map[source.PageList[i]] = page;
            }
            Bookmarks.CopyFrom(source.Bookmarks, map, false);
        }

        public static void Merge(PdfDocumentBase dest, PdfLoadedDocument[] sources)
        {
            foreach (var s in sources) dest.Import(s);
        }

        public static void Merge(PdfDocumentBase dest, string[] paths)
        {
            foreach (var p in paths)
            {
                var s = new PdfLoadedDocument(p);
                dest.Import(s);
                s.Close(true);
            }
        }

        public static void Merge(PdfDocumentBase dest, object[] sources)
        {
            foreach (var s in sources)
                if (s is string p) Merge(dest, new[] { p });
                else dest.Import((PdfLoadedDocument)s);
        }

        /// <summary>The document as PDF bytes, with the bookmarks, links and buttons added here.</summary>
        internal byte[] ToBytes()
        {
            foreach (var p in PageList) p.Graphics.Release();
            var raw = new MemoryStream();
            if (Inner.PageCount == 0) Inner.AddPage();
            Inner.Save(raw, false);
            var copy = PdfReader.Open(new MemoryStream(raw.ToArray()), PdfDocumentOpenMode.Modify);
            copy.Outlines.Clear();
            Bookmarks.WriteTo(copy.Outlines, this, copy);
            for (int i = 0; i < PageList.Count && i < copy.PageCount; i++)
                foreach (PdfAnnotation a in PageList[i].Annotations.Items) a.WriteTo(copy.Pages[i], this);
            foreach (var f in OwnForm.Fields.Items.OfType<PdfButtonField>()) f.WriteTo(copy, this);
            if (ViewerPreferences.PageMode == PdfPageMode.UseOutlines) copy.PageMode = X.PdfPageMode.UseOutlines;
            var output = new MemoryStream();
            copy.Save(output, false);
            return output.ToArray();
        }

        public void Save(string path) => File.WriteAllBytes(path, ToBytes());
        public void Save(Stream stream) { var b = ToBytes(); stream.Write(b, 0, b.Length); }

        public void Close() => Close(false);

        /// <summary>
        /// The completely flag is ignored and only each page's drawing is released, whereas
        /// Syncfusion's Close(true) also disposes the document and its streams.
        /// </summary>
        public void Close(bool completely)
        {
            foreach (var p in PageList) p.Graphics.Release();
        }
    }

    /// <summary>A new document, built page by page.</summary>
    public class PdfDocument : PdfDocumentBase
    {
        public PdfDocument()
        {
            Inner = new X.PdfDocument();
            Pages = new PdfPageCollection(this);
        }

        public PdfPageSettings PageSettings { get; } = new PdfPageSettings();
        public PdfPageCollection Pages { get; }
        public PdfForm Form => OwnForm;

        public void Append(PdfLoadedDocument document) => Import(document);

        public PdfPageBase ImportPage(PdfLoadedDocument document, PdfPageBase page)
        {
            int index = document.PageList.IndexOf(page);
            var import = PdfReader.Open(new MemoryStream(document.ToBytes()), PdfDocumentOpenMode.Import);
            var added = new PdfPage(this, Inner.AddPage(import.Pages[index]), null);
            PageList.Add(added);
            return added;
        }

        public PdfPageBase ImportPage(PdfLoadedDocument document, int index) => ImportPage(document, document.PageList[index]);
    }
}
