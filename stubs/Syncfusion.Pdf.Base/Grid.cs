// Stand-in for the PDF library's table (Syncfusion.Pdf.Grid): rows of text cells laid out on a
// page through PdfGraphics, going on to the next page (added when needed) when a row no longer fits.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Syncfusion.Pdf.Graphics;

namespace Syncfusion.Pdf.Grid
{
    public class PdfGridCellStyle
    {
        public PdfFont Font { get; set; }
        public PdfStringFormat StringFormat { get; set; }
        public PdfBorders Borders { get; set; }
        public PdfPen TextPen { get; set; }
        public PdfBrush TextBrush { get; set; }
        public PdfPaddings CellPadding { get; set; }
    }

    public class PdfGridCell
    {
        private PdfGridCellStyle _style;
        public object Value { get; set; }
        public int ColumnSpan { get; set; } = 1;
        public PdfGridCellStyle Style { get => _style ?? (_style = new PdfGridCellStyle()); set => _style = value; }
        internal PdfFont FontOrDefault => Style.Font ?? PdfGrid.DefaultFont;
        internal PdfPaddings Padding => Style.CellPadding ?? new PdfPaddings(2, 2, 2, 2);
    }

    public class PdfGridCellCollection : IEnumerable
    {
        internal readonly List<PdfGridCell> Items = new List<PdfGridCell>();
        public PdfGridCell this[int index] => Items[index];
        public int Count => Items.Count;
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class PdfGridRow
    {
        private float _height = -1;
        internal PdfGridRow(int columns) { for (int i = 0; i < columns; i++) Cells.Items.Add(new PdfGridCell()); }
        public PdfGridCellCollection Cells { get; } = new PdfGridCellCollection();

        /// <summary>The set height, else the tallest cell's text with its paddings.</summary>
        public float Height
        {
            get
            {
                if (_height >= 0) return _height;
                float h = 0;
                foreach (var c in Cells.Items)
                {
                    var f = c.FontOrDefault;
                    h = Math.Max(h, f.MeasureString(Convert.ToString(c.Value) ?? "").Height + c.Padding.Top + c.Padding.Bottom);
                }
                return h;
            }
            set => _height = value;
        }
    }

    public class PdfGridRowCollection : IEnumerable
    {
        private readonly PdfGrid _grid;
        internal readonly List<PdfGridRow> Items = new List<PdfGridRow>();
        internal PdfGridRowCollection(PdfGrid grid) { _grid = grid; }
        public PdfGridRow this[int index] => Items[index];
        public int Count => Items.Count;
        public int IndexOf(PdfGridRow row) => Items.IndexOf(row);
        public IEnumerator GetEnumerator() => Items.GetEnumerator();

        public PdfGridRow Add()
        {
            var row = new PdfGridRow(_grid.Columns.Count);
            Items.Add(row);
            return row;
        }
    }

    public class PdfGridColumn
    {
        /// <summary>0 means: share the width left by the columns that have one.</summary>
        public float Width { get; set; }
    }

    public class PdfGridColumnCollection : IEnumerable
    {
        private readonly PdfGrid _grid;
        internal readonly List<PdfGridColumn> Items = new List<PdfGridColumn>();
        internal PdfGridColumnCollection(PdfGrid grid) { _grid = grid; }
        public PdfGridColumn this[int index] => Items[index];
        public int Count => Items.Count;
        public IEnumerator GetEnumerator() => Items.GetEnumerator();

        public void Add(int count)
        {
            for (int i = 0; i < count; i++)
            {
                Items.Add(new PdfGridColumn());
                foreach (var r in _grid.Rows.Items) r.Cells.Items.Add(new PdfGridCell());
            }
        }

        public PdfGridColumn Add()
        {
            Add(1);
            return Items[Items.Count - 1];
        }
    }

    public class PdfGridLayoutFormat : PdfLayoutFormat { }

    public class PdfGridLayoutResult : PdfLayoutResult
    {
        public PdfGridLayoutResult(PdfPage page, RectangleF bounds) : base(page, bounds) { }
    }

    public class PdfGrid
    {
        private static PdfFont _defaultFont;
        internal static PdfFont DefaultFont => _defaultFont ?? (_defaultFont = new PdfStandardFont(PdfFontFamily.Helvetica, 8));

        public PdfGrid()
        {
            Columns = new PdfGridColumnCollection(this);
            Rows = new PdfGridRowCollection(this);
        }

        public PdfGridColumnCollection Columns { get; }
        public PdfGridRowCollection Rows { get; }

        public PdfGridLayoutResult Draw(PdfPage page, PointF location) => Draw(page, location, new PdfGridLayoutFormat { Layout = PdfLayoutType.Paginate });

        /// <summary>Draws the rows from location; with Paginate, rows that pass the bottom of the
        /// bounds go on the next page of the document at the top of the bounds.</summary>
        public PdfGridLayoutResult Draw(PdfPage page, PointF location, PdfGridLayoutFormat format)
        {
            var client = page.GetClientSize();
            var bounds = format?.PaginateBounds ?? RectangleF.Empty;
            if (bounds.IsEmpty) bounds = new RectangleF(0, location.Y, client.Width, client.Height - location.Y);
            float bottom = Math.Min(bounds.Bottom, client.Height);
            float width = Math.Min(bounds.Width, client.Width - location.X);
            float[] widths = ColumnWidths(width);

            float y = location.Y, start = location.Y;
            foreach (var row in Rows.Items)
            {
                float h = row.Height;
                if (y + h > bottom && y > start && format?.Layout != PdfLayoutType.OnePage)
                {
                    page = NextPage(page);
                    y = start = bounds.Y;
                }
                DrawRow(page.Graphics, row, widths, location.X, y, h);
                y += h;
            }
            return new PdfGridLayoutResult(page, new RectangleF(location.X, start, widths.Sum(), y - start));
        }

        private float[] ColumnWidths(float total)
        {
            var w = Columns.Items.Select(c => c.Width).ToArray();
            int free = w.Count(x => x <= 0);
            float left = Math.Max(0, total - w.Where(x => x > 0).Sum());
            for (int i = 0; i < w.Length; i++) if (w[i] <= 0) w[i] = free == 0 ? 0 : left / free;
            return w;
        }

        private static PdfPage NextPage(PdfPage page)
        {
            var doc = page.Document;
            int i = doc.IndexOf(page);
            if (i + 1 < doc.PageList.Count) return (PdfPage)doc.PageList[i + 1];
            if (doc is PdfDocument d) return d.Pages.Add();
            throw new InvalidOperationException("The grid does not fit on the pages of a loaded document.");
        }

        private static void DrawRow(PdfGraphics g, PdfGridRow row, float[] widths, float x, float y, float h)
        {
            for (int i = 0; i < row.Cells.Count && i < widths.Length; i++)
            {
                var cell = row.Cells[i];
                int span = Math.Max(1, Math.Min(cell.ColumnSpan, widths.Length - i));
                float w = widths.Skip(i).Take(span).Sum();
                var p = cell.Padding;
                var rect = new RectangleF(x + p.Left, y + p.Top, Math.Max(0, w - p.Left - p.Right), Math.Max(0, h - p.Top - p.Bottom));
                g.DrawString(Convert.ToString(cell.Value), cell.FontOrDefault, cell.Style.TextPen, cell.Style.TextBrush, rect, cell.Style.StringFormat);
                var pen = cell.Style.Borders?.All ?? PdfPens.Black;
                g.DrawRectangle(pen, new RectangleF(x, y, w, h));
                x += w;
                i += span - 1;
            }
        }
    }
}
