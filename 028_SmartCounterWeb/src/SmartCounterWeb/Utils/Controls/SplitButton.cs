using System.Drawing;
using System.Windows.Forms;

namespace SmartCounterWeb.Utils.Controls
{
    /// <summary>
    /// A button with a drop-down part on its right: a click there opens its ContextMenuStrip,
    /// a click elsewhere is an ordinary Click.
    /// </summary>
    public class SplitButton : Button
    {
        private const int SplitWidth = 14;

        protected override void OnMouseUp(MouseEventArgs mevent)
        {
            if (ContextMenuStrip != null && mevent.Button == MouseButtons.Left && mevent.X >= Width - SplitWidth)
            {
                ContextMenuStrip.Show(this, new Point(0, Height));
                return;
            }
            base.OnMouseUp(mevent);
        }

        protected override void OnClick(System.EventArgs e)
        {
            var position = PointToClient(Cursor.Position);
            if (ContextMenuStrip != null && position.X >= Width - SplitWidth && ClientRectangle.Contains(position)) return;
            base.OnClick(e);
        }

        protected override void OnPaint(PaintEventArgs pevent)
        {
            base.OnPaint(pevent);
            if (ContextMenuStrip == null) return;
            int x = Width - SplitWidth;
            pevent.Graphics.DrawLine(SystemPens.ButtonShadow, x, 4, x, Height - 5);
            var arrow = new[] { new Point(x + 3, Height / 2 - 1), new Point(x + 10, Height / 2 - 1), new Point(x + 6, Height / 2 + 3) };
            pevent.Graphics.FillPolygon(Enabled ? SystemBrushes.ControlText : SystemBrushes.GrayText, arrow);
        }
    }
}
