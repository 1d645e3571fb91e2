// Stand-in for the HTML-to-PDF converter (Syncfusion.HtmlConverter), a browser-based renderer that
// can't be had here: a plain one. It takes the text of the HTML (tags dropped, paragraphs and line
// breaks kept, entities decoded, a paragraph's align attribute kept) and writes it on A4 pages.
using System.Drawing;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using Syncfusion.Pdf;
using Syncfusion.Pdf.Graphics;

namespace Syncfusion.HtmlConverter
{
    public enum HtmlRenderingEngine { IE, WebKit, Blink }
    public enum AspectRatio { None, FitPageWidth, FitPageHeight, KeepWidth }

    public class IEConverterSettings
    {
        public AspectRatio AspectRatio { get; set; }
        public bool EnableHyperLink { get; set; }
        public bool EnableJavaScript { get; set; }
        public SizeF PdfPageSize { get; set; } = Syncfusion.Pdf.PdfPageSize.A4;
        public bool EnableForm { get; set; }
        public bool SplitTextLines { get; set; }
        public bool SplitImages { get; set; }
    }

    public class HtmlToPdfConverter
    {
        public HtmlToPdfConverter(HtmlRenderingEngine engine) { Engine = engine; }
        public HtmlRenderingEngine Engine { get; }
        public IEConverterSettings ConverterSettings { get; set; } = new IEConverterSettings();

        /// <summary>Converts a file path or file URL.</summary>
        public PdfDocument Convert(string url, out PdfLayoutResult result)
        {
            string path = url.StartsWith("file:", System.StringComparison.OrdinalIgnoreCase) ? new System.Uri(url).LocalPath : url;
            return Convert(File.ReadAllText(path), Path.GetDirectoryName(Path.GetFullPath(path)), out result);
        }

        /// <summary>Converts HTML text; baseUrl is where relative links would be resolved.</summary>
        public PdfDocument Convert(string html, string baseUrl, out PdfLayoutResult result)
        {
            var doc = new PdfDocument();
            doc.PageSettings.Size = ConverterSettings.PdfPageSize;
            var font = new PdfTrueTypeFont(new Font("Arial", 11f), true);
            var page = doc.Pages.Add();
            var client = page.GetClientSize();
            float y = 0;
            foreach (Match m in Regex.Matches(Blocks(html), @"([^\n]*)\n?"))
            {
                if (m.Length == 0) continue;
                string line = m.Groups[1].Value;
                var align = PdfTextAlignment.Left;
                if (line.StartsWith("\u0001")) { align = (PdfTextAlignment)(line[1] - '0'); line = line.Substring(2); }
                var size = font.MeasureString(line);
                if (y + size.Height > client.Height && y > 0) { page = doc.Pages.Add(); y = 0; }
                page.Graphics.DrawString(line, font, null, PdfBrushes.Black, new RectangleF(0, y, client.Width, size.Height), new PdfStringFormat(align));
                y += size.Height;
            }
            result = new PdfLayoutResult(page, new RectangleF(0, 0, client.Width, y));
            return doc;
        }

        /// <summary>The HTML as lines of text; a line of an aligned paragraph starts with \u0001 and its alignment.</summary>
        private static string Blocks(string html)
        {
            string s = Regex.Replace(html ?? "", @"<(script|style|head)[^>]*>.*?</\1>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"\s+", " ");
            s = Regex.Replace(s, @"<p[^>]*align\s*=\s*""?(center|right)""?[^>]*>(.*?)(</p>|(?=<p))", m =>
                "\n" + "\u0001" + (m.Groups[1].Value.ToLower() == "center" ? "1" : "2") + m.Groups[2].Value + "\n", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            s = Regex.Replace(s, @"<br\s*/?>|</?(p|div|tr|h[1-6]|li|table)[^>]*>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"<[^>]+>", "");
            s = WebUtility.HtmlDecode(s);
            s = Regex.Replace(s, @"[ \t]*\n[ \t]*", "\n");
            return Regex.Replace(s, @"\n{3,}", "\n\n").Trim('\n', ' ');
        }
    }
}
