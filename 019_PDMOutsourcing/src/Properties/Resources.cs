using System.Drawing;

namespace PDMOutsourcing.Properties
{
    /// <summary>The images the designers ask for by name: blank placeholders.</summary>
    internal static class Resources
    {
        internal static Bitmap Add1 => new Bitmap(16, 16);
        internal static Bitmap Copy => new Bitmap(16, 16);
        internal static Bitmap Delete => new Bitmap(16, 16);
        internal static Bitmap Modify => new Bitmap(16, 16);
        internal static Bitmap pdmVault_32x32 => new Bitmap(32, 32);
    }
}
