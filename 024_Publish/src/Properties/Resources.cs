using System.Drawing;

namespace Publish.Properties
{
    /// <summary>The images the code asks for by name: blank placeholders.</summary>
    internal static class Resources
    {
        internal static Bitmap Valid => new Bitmap(16, 16);
    }
}
