// Stand-in for the PDF library's font handling (Syncfusion.Pdf.Graphics): fonts are PDFsharp
// XFonts, resolved from the TrueType files of this machine (Windows' Fonts folder or
// /usr/share/fonts); a family that is not installed falls back to DejaVu Sans or the first file.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;

namespace Syncfusion.Pdf.Graphics
{
    internal sealed class LocalFontResolver : IFontResolver
    {
        private static readonly object Gate = new object();
        private static bool _installed;
        private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        internal static void Install()
        {
            lock (Gate)
            {
                if (_installed) return;
                _installed = true;
                if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new LocalFontResolver();
            }
        }

        private LocalFontResolver()
        {
            var dirs = new[] { Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts" };
            foreach (var dir in dirs.Where(d => !string.IsNullOrEmpty(d) && Directory.Exists(d)))
                foreach (var f in Directory.EnumerateFiles(dir, "*.*", SearchOption.AllDirectories))
                    if (f.EndsWith(".ttf", StringComparison.OrdinalIgnoreCase))
                    {
                        var key = Path.GetFileNameWithoutExtension(f).Replace(" ", "").Replace("_", "").ToLowerInvariant();
                        if (!_files.ContainsKey(key)) _files[key] = f;
                    }
        }

        private string Find(string family, bool bold, bool italic)
        {
            string b = Norm(family);
            string[] suffixes = bold && italic ? new[] { "-bolditalic", "-boldoblique", "bi", "z" }
                : bold ? new[] { "-bold", "bd", "b" } : italic ? new[] { "-italic", "-oblique", "i" } : new[] { "", "-regular", "-book" };
            foreach (var s in suffixes)
                if (_files.TryGetValue(b + s, out var f)) return f;
            return null;
        }

        private static string Norm(string family) => (family ?? "").Replace(" ", "").ToLowerInvariant();

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            string file = Find(familyName, isBold, isItalic) ?? Find("DejaVuSans", isBold, isItalic)
                          ?? Find(familyName, false, false) ?? Find("DejaVuSans", false, false) ?? _files.Values.FirstOrDefault();
            if (file == null) throw new InvalidOperationException("No TrueType font is installed on this machine.");
            return new FontResolverInfo(file);
        }

        public byte[] GetFont(string faceName) => File.ReadAllBytes(faceName);
    }

    public enum PdfFontFamily { Helvetica, Courier, TimesRoman, Symbol, ZapfDingbats }

    /// <summary>A font for drawing; measures text through PDFsharp.</summary>
    public abstract class PdfFont
    {
        private static XGraphics _measure;
        internal XFont XFont { get; }
        public float Size { get; }

        protected PdfFont(string family, float size, FontStyle style)
        {
            LocalFontResolver.Install();
            Size = size;
            var s = XFontStyleEx.Regular;
            if ((style & FontStyle.Bold) != 0) s |= XFontStyleEx.Bold;
            if ((style & FontStyle.Italic) != 0) s |= XFontStyleEx.Italic;
            if ((style & FontStyle.Underline) != 0) s |= XFontStyleEx.Underline;
            if ((style & FontStyle.Strikeout) != 0) s |= XFontStyleEx.Strikeout;
            XFont = new XFont(family, size, s);
        }

        public float Height => (float)XFont.GetHeight();

        public SizeF MeasureString(string text) => MeasureString(text, null);

        /// <summary>
        /// The format argument is ignored and lines are split only at line breaks, never wrapped;
        /// Syncfusion takes the format into account when measuring.
        /// </summary>
        public SizeF MeasureString(string text, PdfStringFormat format)
        {
            if (_measure == null) _measure = XGraphics.CreateMeasureContext(new XSize(10000, 10000), XGraphicsUnit.Point, XPageDirection.Downwards);
            var lines = (text ?? "").Replace("\r\n", "\n").Split('\n');
            double w = lines.Max(l => _measure.MeasureString(l.Length == 0 ? " " : l, XFont).Width);
            return new SizeF((float)w, Height * lines.Length);
        }
    }

    public class PdfTrueTypeFont : PdfFont
    {
        /// <summary>
        /// The unicode flag is ignored here; Syncfusion uses it to choose Unicode embedding of the
        /// font.
        /// </summary>
        public PdfTrueTypeFont(Font font, bool unicode) : base(font.FontFamily.Name, font.SizeInPoints, font.Style) { }
        public PdfTrueTypeFont(Font font, float size) : base(font.FontFamily.Name, size, font.Style) { }
    }

    public class PdfStandardFont : PdfFont
    {
        public PdfStandardFont(PdfFontFamily family, float size) : base(FamilyName(family), size, FontStyle.Regular) { }
        public PdfStandardFont(PdfFontFamily family, float size, PdfFontStyle style) : base(FamilyName(family), size, (FontStyle)(int)style) { }

        /// <summary>
        /// Standard fonts become installed TrueType families, and Symbol and ZapfDingbats both map
        /// to Arial; Syncfusion writes the PDF base-14 fonts without embedding them.
        /// </summary>
        private static string FamilyName(PdfFontFamily family) =>
            family == PdfFontFamily.Courier ? "Courier New" : family == PdfFontFamily.TimesRoman ? "Times New Roman" : "Arial";
    }

    [Flags]
    public enum PdfFontStyle { Regular = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }
}
