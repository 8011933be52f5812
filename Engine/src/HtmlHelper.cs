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
            foreach (char c in characters)
                if (Microsoft.VisualBasic.Strings.AscW(c) > 127)
                    sb.Append("&#" + Microsoft.VisualBasic.Strings.AscW(c) + ";");
                else
                    sb.Append(c);

            return sb.ToString();
        }
    }
}
