// Stand-in for the PDF library's bookmarks, links and form buttons (Syncfusion.Pdf.Interactive),
// written into the PDFsharp document as outlines and link annotations when it is saved.
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using PdfSharp.Drawing;
using Syncfusion.Pdf.Graphics;
using X = PdfSharp.Pdf;

namespace Syncfusion.Pdf.Interactive
{
    public class PdfDestination
    {
        public PdfDestination(PdfPageBase page) { Page = page; }
        public PdfPageBase Page { get; set; }
    }

    public class PdfBookmarkBase : IEnumerable
    {
        internal readonly List<PdfBookmark> Children = new List<PdfBookmark>();
        public int Count => Children.Count;
        public PdfBookmark this[int index] => Children[index];
        public IEnumerator GetEnumerator() => Children.ToList().GetEnumerator();
        public void RemoveAt(int index) => Children.RemoveAt(index);
        public void Remove(string title) => Children.RemoveAll(b => b.Title == title);
        public void Clear() => Children.Clear();

        public PdfBookmark Add(string title)
        {
            var b = new PdfBookmark { Title = title };
            Children.Add(b);
            return b;
        }

        internal void DropPage(PdfPageBase page)
        {
            foreach (var b in Children)
            {
                if (b.Destination?.Page == page) b.Destination = null;
                b.DropPage(page);
            }
        }

        internal void CopyFrom(PdfBookmarkBase source, Dictionary<PdfPageBase, PdfPageBase> map, bool loaded)
        {
            foreach (var s in source.Children)
            {
                var b = loaded ? new PdfLoadedBookmark() : new PdfBookmark();
                b.Title = s.Title;
                if (s.Destination?.Page != null && map.TryGetValue(s.Destination.Page, out var p)) b.Destination = new PdfDestination(p);
                Children.Add(b);
                b.CopyFrom(s, map, loaded);
            }
        }

        internal void ReadFrom(X.PdfOutlineCollection outlines, PdfDocumentBase doc)
        {
            foreach (var o in outlines)
            {
                var b = new PdfLoadedBookmark { Title = o.Title };
                var page = o.DestinationPage;
                if (page != null)
                    for (int i = 0; i < doc.Inner.PageCount; i++)
                        if (ReferenceEquals(doc.Inner.Pages[i], page)) { b.Destination = new PdfDestination(doc.PageList[i]); break; }
                Children.Add(b);
                if (o.HasChildren) b.ReadFrom(o.Outlines, doc);
            }
        }

        internal void WriteTo(X.PdfOutlineCollection outlines, PdfDocumentBase doc, X.PdfDocument copy)
        {
            foreach (var b in Children)
            {
                int index = b.Destination?.Page == null ? -1 : doc.IndexOf(b.Destination.Page);
                var o = index >= 0 ? outlines.Add(b.Title ?? "", copy.Pages[index]) : AddWithoutPage(outlines, b.Title);
                b.WriteTo(o.Outlines, doc, copy);
            }
        }

        private static X.PdfOutline AddWithoutPage(X.PdfOutlineCollection outlines, string title)
        {
            var o = new X.PdfOutline { Title = title ?? "" };
            outlines.Add(o);
            return o;
        }
    }

    public class PdfBookmark : PdfBookmarkBase
    {
        public string Title { get; set; }
        public PdfDestination Destination { get; set; }
    }

    public class PdfLoadedBookmark : PdfBookmark { }

    /// <summary>A page area, in points from the page's top left, written as a PDF link.</summary>
    public abstract class PdfAnnotation
    {
        protected PdfAnnotation(RectangleF bounds) { Bounds = bounds; }
        public RectangleF Bounds { get; set; }
        public PdfColor Color { get; set; }

        internal static X.PdfRectangle ToPdf(RectangleF r, X.PdfPage page) =>
            new X.PdfRectangle(new XRect(r.X, page.Height.Point - r.Y - r.Height, r.Width, r.Height));

        internal abstract void WriteTo(X.PdfPage page, PdfDocumentBase doc);
    }

    public class PdfDocumentLinkAnnotation : PdfAnnotation
    {
        public PdfDocumentLinkAnnotation(RectangleF bounds) : base(bounds) { }
        public PdfDestination Destination { get; set; }

        internal override void WriteTo(X.PdfPage page, PdfDocumentBase doc)
        {
            int index = Destination?.Page == null ? -1 : doc.IndexOf(Destination.Page);
            if (index >= 0) page.AddDocumentLink(ToPdf(Bounds, page), index + 1);
        }
    }

    public class PdfFileLinkAnnotation : PdfAnnotation
    {
        public PdfFileLinkAnnotation(RectangleF bounds, string fileName) : base(bounds) { FileName = fileName; }
        public string FileName { get; set; }
        internal override void WriteTo(X.PdfPage page, PdfDocumentBase doc) => page.AddFileLink(ToPdf(Bounds, page), FileName);
    }

    public abstract class PdfAction { }

    public class PdfLaunchAction : PdfAction
    {
        public PdfLaunchAction(string fileName) : this(fileName, PdfFilePathType.Absolute) { }
        public PdfLaunchAction(string fileName, PdfFilePathType pathType) { FileName = fileName; PathType = pathType; }
        public string FileName { get; set; }
        public PdfFilePathType PathType { get; }
    }

    public class PdfFieldActions
    {
        public PdfAction GotFocus { get; set; }
        public PdfAction MouseUp { get; set; }
    }

    /// <summary>A push button on a page; its launch action is written as a file link over its bounds.</summary>
    public class PdfButtonField
    {
        private readonly PdfPageBase _page;
        public PdfButtonField(PdfPageBase page, string name) { _page = page; Name = name; }
        public string Name { get; }
        public RectangleF Bounds { get; set; }
        public Color BackColor { get; set; }
        public Color BorderColor { get; set; }
        public Color ForeColor { get; set; }
        public string ToolTip { get; set; }
        public PdfFieldActions Actions { get; } = new PdfFieldActions();

        internal void WriteTo(X.PdfDocument copy, PdfDocumentBase doc)
        {
            int index = doc.IndexOf(_page);
            var target = (Actions.GotFocus ?? Actions.MouseUp) as PdfLaunchAction;
            if (index < 0 || target == null) return;
            var page = copy.Pages[index];
            var link = page.AddFileLink(PdfAnnotation.ToPdf(Bounds, page), target.FileName);
            if (!string.IsNullOrEmpty(ToolTip)) link.Elements.SetString("/Contents", ToolTip);
        }
    }
}
