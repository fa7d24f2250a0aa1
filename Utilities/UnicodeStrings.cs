using System.Globalization;
using System.Text;

namespace Utilities
{
    /// <summary>
    /// String helpers for German and Thai text: Thai detection, folding and sort keys, RTF escaping.
    /// </summary>
    public class UnicodeStrings
    {
        private static readonly Encoding Ansi = Encoding.GetEncoding(1252, EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback);

        /// <summary>True when the text holds a letter of the Thai script (U+0E00 to U+0E7F).</summary>
        public static bool isThaiWord(string s)
        {
            foreach (char c in s ?? "")
                if (c >= '\u0E00' && c <= '\u0E7F') return true;
            return false;
        }

        /// <summary>Folds accented Latin letters to their base letters (Ü to U, é to e).</summary>
        public static string LatinToAscii(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s.Normalize(NormalizationForm.FormD))
                if (CharUnicodeInfo.GetUnicodeCategory(c) != UnicodeCategory.NonSpacingMark || isThaiWord(c.ToString())) sb.Append(c);
            return sb.ToString().Normalize(NormalizationForm.FormC);
        }

        /// <summary>Drops punctuation and special characters, so that 100000 = 100.000 compares equal.</summary>
        public static string ignoreSpecialsFromUpper(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s)
                if (char.IsLetterOrDigit(c) || char.IsWhiteSpace(c) || CharUnicodeInfo.GetUnicodeCategory(c) == UnicodeCategory.NonSpacingMark) sb.Append(c);
            return sb.ToString();
        }

        /// <summary>Tie-break key: each accented letter becomes its base letter and a mark that sorts after it, so U comes before Ü.</summary>
        public static string makeSpecialsFromUpper(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s)
            {
                string folded = LatinToAscii(c.ToString());
                sb.Append(folded);
                if (folded != c.ToString()) sb.Append('~');
            }
            return sb.ToString();
        }

        /// <summary>Escapes text for RTF; characters outside code page 1252 (Thai) become \uN.</summary>
        public static string AnsiOrThaiTextToRtf(string s)
        {
            return toRtf(s, true);
        }

        /// <summary>Escapes text for RTF; characters outside code page 1252 become '?'.</summary>
        public static string AnsiTextToRtf(string s)
        {
            return toRtf(s, false);
        }

        private static string toRtf(string s, bool unicode)
        {
            var sb = new StringBuilder();
            foreach (char c in s ?? "")
            {
                if (c == '\\' || c == '{' || c == '}') sb.Append('\\').Append(c);
                else if (c == '\n') sb.Append("\\line ");
                else if (c == '\r') continue;
                else if (c < 128) sb.Append(c);
                else
                {
                    byte[] b = null;
                    try { b = Ansi.GetBytes(c.ToString()); } catch (EncoderFallbackException) { }
                    if (b != null) sb.Append("\\'").Append(b[0].ToString("x2"));
                    else if (unicode) sb.Append("\\u").Append((short)c).Append(' ');
                    else sb.Append('?');
                }
            }
            return sb.ToString();
        }
    }
}
