// Stand-in for the PDF library's drawing types (Syncfusion.Pdf.Graphics): pens, brushes, images
// and a page's graphics, drawn through PDFsharp's XGraphics. Coordinates are points from the top
// left of the page's client area (inside its margins).
using System;
using System.Drawing;
using PdfSharp.Drawing;

namespace Syncfusion.Pdf.Graphics
{
    public class PdfColor
    {
        public PdfColor(Color color) { Color = color; }
        public Color Color { get; }
        public static implicit operator PdfColor(Color color) => new PdfColor(color);
        internal XColor ToX(float alpha = 1f) => XColor.FromArgb((int)(Color.A * alpha), Color.R, Color.G, Color.B);
    }

    public class PdfPen
    {
        public PdfPen(Color color) : this(color, 1f) { }
        public PdfPen(Color color, float width) { Color = color; Width = width; }
        public Color Color { get; set; }
        public float Width { get; set; }
        internal XPen ToX(float alpha) => new XPen(new PdfColor(Color).ToX(alpha), Width);
    }

    public static class PdfPens
    {
        public static PdfPen Red => new PdfPen(Color.Red);
        public static PdfPen Black => new PdfPen(Color.Black);
        public static PdfPen Transparent => new PdfPen(Color.Transparent);
    }

    public abstract class PdfBrush
    {
        internal abstract XBrush ToX(float alpha);
    }

    public class PdfSolidBrush : PdfBrush
    {
        public PdfSolidBrush(Color color) { Color = color; }
        public PdfSolidBrush(PdfColor color) { Color = color.Color; }
        public Color Color { get; set; }
        internal override XBrush ToX(float alpha) => new XSolidBrush(new PdfColor(Color).ToX(alpha));
    }

    public static class PdfBrushes
    {
        public static PdfBrush Beige => new PdfSolidBrush(Color.Beige);
        public static PdfBrush Black => new PdfSolidBrush(Color.Black);
        public static PdfBrush Red => new PdfSolidBrush(Color.Red);
        public static PdfBrush White => new PdfSolidBrush(Color.White);
    }

    public enum PdfTextAlignment { Left, Center, Right, Justify }
    public enum PdfVerticalAlignment { Top, Middle, Bottom }

    public class PdfStringFormat
    {
        public PdfStringFormat() { }
        public PdfStringFormat(PdfTextAlignment alignment) { Alignment = alignment; }
        public PdfTextAlignment Alignment { get; set; }
        public PdfVerticalAlignment LineAlignment { get; set; }
    }

    public enum PdfLayoutType { Paginate, OnePage }
    public enum PdfLayoutBreakType { FitPage, FitElement, FitColumnsToPage }

    public class PdfLayoutFormat
    {
        public PdfLayoutType Layout { get; set; }
        public PdfLayoutBreakType Break { get; set; }
        public RectangleF PaginateBounds { get; set; }
    }

    /// <summary>Where a layout ended: its last page and the bounds drawn on it.</summary>
    public class PdfLayoutResult
    {
        public PdfLayoutResult(PdfPage page, RectangleF bounds) { Page = page; Bounds = bounds; }
        public PdfPage Page { get; }
        public RectangleF Bounds { get; }
    }

    public abstract class PdfImage
    {
        internal abstract XImage XImage { get; }
        public int Width => XImage.PixelWidth;
        public int Height => XImage.PixelHeight;
        public SizeF PhysicalDimension => new SizeF((float)XImage.PointWidth, (float)XImage.PointHeight);
        public PdfTag PdfTag { get; set; }
    }

    public class PdfBitmap : PdfImage
    {
        private readonly XImage _image;
        public PdfBitmap(string path) { _image = XImage.FromFile(path); }
        public PdfBitmap(System.IO.Stream stream) { _image = XImage.FromStream(stream); }
        internal override XImage XImage => _image;
    }

    /// <summary>The drawing surface of one page.</summary>
    public class PdfGraphics
    {
        private readonly PdfPageBase _page;
        private XGraphics _gfx;
        private readonly System.Collections.Generic.Stack<Tuple<XGraphicsState, float>> _states = new System.Collections.Generic.Stack<Tuple<XGraphicsState, float>>();
        private float _alpha = 1f;

        internal PdfGraphics(PdfPageBase page) { _page = page; }

        public SizeF ClientSize => _page.GetClientSize();

        internal XGraphics X
        {
            get
            {
                if (_gfx == null)
                {
                    _gfx = XGraphics.FromPdfPage(_page.Inner, XGraphicsPdfPageOptions.Append);
                    var m = _page.Margins;
                    if (m.Left != 0 || m.Top != 0) _gfx.TranslateTransform(m.Left, m.Top);
                }
                return _gfx;
            }
        }

        internal void Release()
        {
            _gfx?.Dispose();
            _gfx = null;
            _states.Clear();
            _alpha = 1f;
        }

        public void Save() => _states.Push(Tuple.Create(X.Save(), _alpha));

        public void Restore()
        {
            if (_states.Count == 0) return;
            var s = _states.Pop();
            X.Restore(s.Item1);
            _alpha = s.Item2;
        }

        public void TranslateTransform(float dx, float dy) => X.TranslateTransform(dx, dy);
        public void RotateTransform(float angle) => X.RotateTransform(angle);
        public void SetTransparency(float alpha) => _alpha = Math.Max(0f, Math.Min(1f, alpha));

        public void DrawImage(PdfImage image, PointF point) => DrawImage(image, point.X, point.Y);
        public void DrawImage(PdfImage image, float x, float y) => DrawImage(image, x, y, image.PhysicalDimension.Width, image.PhysicalDimension.Height);
        public void DrawImage(PdfImage image, PointF point, SizeF size) => DrawImage(image, point.X, point.Y, size.Width, size.Height);
        public void DrawImage(PdfImage image, float x, float y, float width, float height) => X.DrawImage(image.XImage, x, y, width, height);

        public void DrawString(string s, PdfFont font, PdfBrush brush, PointF point) => DrawString(s, font, null, brush, point.X, point.Y);
        public void DrawString(string s, PdfFont font, PdfPen pen, PdfBrush brush, PointF point) => DrawString(s, font, pen, brush, point.X, point.Y);

        public void DrawString(string s, PdfFont font, PdfPen pen, PdfBrush brush, float x, float y)
        {
            var size = font.MeasureString(s);
            DrawString(s, font, pen, brush, new RectangleF(x, y, size.Width, size.Height), null);
        }

        public void DrawString(string s, PdfFont font, PdfPen pen, PdfBrush brush, RectangleF layout, PdfStringFormat format)
        {
            if (string.IsNullOrEmpty(s)) return;
            XBrush xb = brush != null ? brush.ToX(_alpha) : new XSolidBrush(pen != null ? new PdfColor(pen.Color).ToX(_alpha) : XColor.FromArgb((int)(255 * _alpha), 0, 0, 0));
            var lines = s.Replace("\r\n", "\n").Split('\n');
            float lh = font.Height;
            float total = lh * lines.Length;
            float top = layout.Y;
            var va = format?.LineAlignment ?? PdfVerticalAlignment.Top;
            if (va == PdfVerticalAlignment.Middle) top += (layout.Height - total) / 2;
            else if (va == PdfVerticalAlignment.Bottom) top += layout.Height - total;
            var align = format?.Alignment ?? PdfTextAlignment.Left;
            var xf = align == PdfTextAlignment.Center ? XStringFormats.TopCenter : align == PdfTextAlignment.Right ? XStringFormats.TopRight : XStringFormats.TopLeft;
            foreach (var line in lines)
            {
                X.DrawString(line, font.XFont, xb, new XRect(layout.X, top, Math.Max(layout.Width, 0.01f), lh), xf);
                top += lh;
            }
        }

        public void DrawLine(PdfPen pen, float x1, float y1, float x2, float y2)
        {
            if (pen == null || pen.Color.A == 0) return;
            X.DrawLine(pen.ToX(_alpha), x1, y1, x2, y2);
        }

        public void DrawRectangle(PdfPen pen, RectangleF r)
        {
            if (pen == null || pen.Color.A == 0) return;
            X.DrawRectangle(pen.ToX(_alpha), r.X, r.Y, r.Width, r.Height);
        }
    }
}
