/*
 * Makes HTML-encoded text that holds only ASCII characters, by applying the standard HTML encoding
 * first and then turning every character above 127 into a decimal numeric entity.
 */
using System.Text;
using System.Web;
using Microsoft.VisualBasic;

namespace Engine
{
    public class HtmlHelper
    {
        public static string HtmlEncode(string value)
        {
            StringBuilder sb = new StringBuilder();
            char[] characters = HttpUtility.HtmlEncode(value).ToCharArray();
            for (int i = 0; i < characters.Length; i++)
            {
                char c = characters[i];
                // A valid surrogate pair becomes one entity for the full code point, e.g. U+1F600
                // gives "&#128512;" rather than two entities; a lone surrogate falls through to
                // the next branch.
                if (char.IsHighSurrogate(c) && i + 1 < characters.Length && char.IsLowSurrogate(characters[i + 1]))
                    sb.Append("&#" + char.ConvertToUtf32(c, characters[++i]) + ";");
                else if (Microsoft.VisualBasic.Strings.AscW(c) > 127)
                    sb.Append("&#" + Microsoft.VisualBasic.Strings.AscW(c) + ";");
                else
                    sb.Append(c);
            }

            return sb.ToString();
        }
    }
}
