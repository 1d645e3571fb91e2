/*
 * Each property builds a new blank bitmap of the given size on every read, so callers get a fresh
 * object each time rather than a shared one.
 */
using System.Drawing;

namespace DragToPDM.Properties
{
    /// <summary>The images and icon the windows ask for by name: blank placeholders.</summary>
    internal static class Resources
    {
        internal static Bitmap DragToPDM1 => new Bitmap(128, 128);
        /// <summary>
        /// Icon.FromHandle wraps the HICON from GetHicon of a fresh 32 by 32 bitmap, and a new one
        /// is made on every read.
        /// </summary>
        internal static Icon DragToPDM => Icon.FromHandle(new Bitmap(32, 32).GetHicon());
        internal static Bitmap Pin => new Bitmap(16, 16);
        internal static Bitmap Modify_Rule => new Bitmap(16, 16);
        internal static Bitmap Settings => new Bitmap(16, 16);
        internal static Bitmap PDM => new Bitmap(16, 16);
        internal static Bitmap Exit => new Bitmap(16, 16);
        internal static Bitmap Add_Rule => new Bitmap(16, 16);
        internal static Bitmap Up => new Bitmap(16, 16);
        internal static Bitmap Down => new Bitmap(16, 16);
    }
}
