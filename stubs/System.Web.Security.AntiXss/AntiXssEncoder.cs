// Stand-in for System.Web's System.Web.Security.AntiXss.AntiXssEncoder, which Mono's System.Web
// lacks: its XmlEncode alone, the one member 012 calls. Letters, digits, space, '.', ',', '-' and
// '_' stay as they are; every other character is written as a numeric character reference
// (&#N;), so that the text can go into any XML element or attribute; null gives null.
using System.Text;

namespace System.Web.Security.AntiXss
{
    public class AntiXssEncoder
    {
        public static string XmlEncode(string s)
        {
            if (s == null) return null;
            var sb = new StringBuilder(s.Length);
            for (int i = 0; i < s.Length; i++)
            {
                char c = s[i];
                if (char.IsLetterOrDigit(c) || c == ' ' || c == '.' || c == ',' || c == '-' || c == '_')
                    sb.Append(c);
                else if (char.IsHighSurrogate(c) && i + 1 < s.Length && char.IsLowSurrogate(s[i + 1]))
                    sb.Append("&#").Append(char.ConvertToUtf32(c, s[++i])).Append(';');
                else if (IsXmlChar(c))
                    sb.Append("&#").Append((int)c).Append(';');
            }
            return sb.ToString();
        }

        // Characters XML 1.0 allows at all; the others (most control characters, lone surrogates) are left out.
        private static bool IsXmlChar(char c)
        {
            return c == '\t' || c == '\n' || c == '\r' || (c >= ' ' && c <= '\uD7FF') || (c >= '\uE000' && c <= '\uFFFD');
        }
    }
}
