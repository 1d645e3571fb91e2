/*
 * Converts a GDI+ bitmap into a WPF image source through a temporary GDI bitmap handle.
 */
using System;
using System.Drawing;
using System.Windows;
using System.Windows.Interop;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace DragToPDM.Helper
{
    /// <summary>The window's images from the resource bitmaps.</summary>
    public static class ImageHelper
    {
        [System.Runtime.InteropServices.DllImport("gdi32.dll")]
        private static extern bool DeleteObject(IntPtr hObject);

        public static ImageSource GetImage(Bitmap bitmap)
        {
            // GetHbitmap creates a new GDI object, and the finally deletes it even when the
            // conversion throws; the Bitmap itself stays the caller's to dispose.
            IntPtr handle = bitmap.GetHbitmap();
            try
            {
                return Imaging.CreateBitmapSourceFromHBitmap(handle, IntPtr.Zero, Int32Rect.Empty, BitmapSizeOptions.FromEmptyOptions());
            }
            finally
            {
                DeleteObject(handle);
            }
        }
    }
}
