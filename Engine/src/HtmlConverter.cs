/*
 * Reduces an HTML document to a few upper-case tags, or to plain text with line breaks. convert
 * parses the input with HtmlAgilityPack and, unless IgnoreStyles is set, reads class rules from
 * the first style element. It then rebuilds the body through FormatHtml and Tagtext, which call
 * each other for every node. HtmlString, TagsToKeep and ReplaceList are set before convert, and
 * ConvertedHtml is read after it.
 */
using HtmlAgilityPack;
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;

namespace Engine
{
    /// <summary>
    /// From is compared with upper-case tag names, so it matches only when written in upper case.
    /// </summary>
    public class Translate
    {
        public Translate(string from, string too, bool AddCloseTag = false)
        {
            From = from;
            Too = too;
            this.AddCloseTag = AddCloseTag;
        }

        public string From { get; set; }
        public string Too { get; set; }
        public bool AddCloseTag { get; set; }
    }

    public class StyleItem
    {
        public StyleItem(string Name, string Value)
        {
            this.Name = Name;
            this.Value = Value;
        }

        public string Name { get; set; }
        public string Value { get; set; }
    }

    /// <summary>
    /// The flags test with Contains because parsed names and values keep surrounding spaces, such
    /// as " BOLD", and they rely on the upper-casing done in CleanupStyleString.
    /// </summary>
    public class HtmlStyle
    {
        public List<StyleItem> StyleItems { get; set; } = new List<StyleItem>();

        public string Name { get; set; }

        public bool Bold
        {
            get
            {
                if (StyleItems.Find(x => x.Name.Contains("FONT-WEIGHT") && x.Value.Contains("BOLD")) != null)
                    return true;
                return false;
            }
        }

        public bool Italic
        {
            get
            {
                if (StyleItems.Find(x => x.Name.Contains("FONT-STYLE") && x.Value.Contains("ITALIC")) != null)
                    return true;
                return false;
            }
        }

        public bool Underlined
        {
            get
            {
                if (StyleItems.Find(x => x.Name.Contains("TEXT-DECORATION") && x.Value.Contains("UNDERLINE")) != null)
                    return true;
                return false;
            }
        }

        public void Add(StyleItem StyleItem)
        {
            StyleItems.Add(StyleItem);
        }
    }

    public class HtmlConverter
    {
        public delegate void ConvertReadyEventHandler();

        /// <summary>
        /// This list is only ever appended to, so repeated convert calls accumulate rules.
        /// </summary>
        private readonly List<HtmlStyle> _styles = new List<HtmlStyle>();
        private List<Translate> _replacelist;
        private List<string> _tagstokeep;
        private string _hmtlString;
        public bool IgnoreStyles { get; set; }

        private string _convertedHtml;
        public event ConvertReadyEventHandler ConvertReady;

        public string HtmlString
        {
            set => _hmtlString = value;
        }

        public List<string> TagsToKeep
        {
            set => _tagstokeep = value;
        }

        public List<Translate> ReplaceList
        {
            set => _replacelist = value;
        }

        /// <summary>
        /// Each read processes the stored result again: with styles it drops line breaks and tabs
        /// and halves double spaces, and with IgnoreStyles it only trims. Reading before convert
        /// fails on a null string.
        /// </summary>
        public string ConvertedHtml
        {
            get
            {
                if (!IgnoreStyles)
                {
                    _convertedHtml = _convertedHtml.Replace("\r\n", "");
                    _convertedHtml = _convertedHtml.Replace("\t", "");
                    _convertedHtml = _convertedHtml.Replace("  ", " ");
                }
                else
                {
                    _convertedHtml = _convertedHtml.Trim();
                }
                return _convertedHtml;
            }
        }

        /// <summary>
        /// Text children are copied as raw inner HTML, element children go through FormatHtml, and
        /// a br child also adds its own markup in upper case. Class formatting nests B innermost
        /// and U outermost, so bold italic x becomes &lt;I&gt;&lt;B&gt;x&lt;/B&gt;&lt;/I&gt;.
        /// </summary>
        private string Tagtext(HtmlNode HtmlNode)
        {
            var s = "";


            foreach (var node in HtmlNode.ChildNodes)
                if (node.Name == "#text")
                {
                    s += (node.InnerHtml);
                }
                else
                {
                    if (node.Name.Equals("br"))
                        s += (node.OuterHtml.ToUpper());
                    s += FormatHtml(node);
                }
            if (s.Length > 0 && HtmlNode.HasAttributes)
            {
                // The class is matched by substring against upper-case rule names, so X also
                // matches a rule named XLARGE, and the first match wins; a placeholder stands in
                // when the attribute is absent.
                var classname = HtmlNode.GetAttributeValue("class", "NOCLASSNAMEFOUND").ToUpper();
                var Style = _styles.Find(x => x.Name.Contains(classname));
                if (Style != null)
                {
                    if (Style.Bold) s = string.Format("<B>{0}</B>", s);
                    if (Style.Italic) s = string.Format("<I>{0}</I>", s);
                    if (Style.Underlined) s = string.Format("<U>{0}</U>", s);
                }
            }
            return s;
        }

        /// <summary>
        /// Wraps content in its own tag when TagsToKeep lists it, then in the ReplaceList target,
        /// which may add only an opening tag; a tag in both lists is wrapped twice.
        /// </summary>
        private string FormatHtml(HtmlNode HtmlNode)
        {
            var s = Tagtext(HtmlNode);

            var Tagname = HtmlNode.Name.ToUpper();

            if (_tagstokeep.Contains(Tagname))
                s = string.Format("<{0}>{1}</{0}>", Tagname, s);

            var translate = _replacelist.Find(X => X.From.Equals(Tagname));
            if (translate != null)
            {
                if (translate.AddCloseTag)
                    s = string.Format("<{0}>{1}</{0}>", translate.Too, s);
                else
                    s = string.Format("<{0}>{1}", translate.Too, s);
            }

            return s;
        }

        /// <summary>
        /// InStr is 1-based and returns 0 when the text is absent, so the name is the text before a
        /// brace that is not the first character: ".TITLE {COLOR:RED}" gives "TITLE ", trailing
        /// space included.
        /// </summary>
        private string GetStyleName(string StyleLine)
        {
            var s = "";
            if (StyleLine.Length > 0)
            {
                if (Microsoft.VisualBasic.Strings.InStr(StyleLine, "{") > 1)
                    s = StyleLine.Substring(0, Microsoft.VisualBasic.Strings.InStr(StyleLine, "{") - 1);
                if (s.StartsWith(".")) s = s.Substring(1);
            }
            return s;
        }

        /// <summary>
        /// p1, the 1-based brace position, is the 0-based index just inside the brace, and p2 is
        /// the 0-based index of the closing brace. For "A{X:1;Y:2}", p1 is 2, p2 is 9 and the body
        /// is "X:1;Y:2". Declarations that a colon does not split into exactly two parts are
        /// dropped.
        /// </summary>
        private List<StyleItem> GetStyleAttributes(string StyleLine)
        {
            var s = new List<StyleItem>();
            var p1 = Microsoft.VisualBasic.Strings.InStr(StyleLine, "{");
            var p2 = Microsoft.VisualBasic.Strings.InStr(StyleLine, "}") - 1;
            if (p1 > 0 & p2 > 0 & p2 > p1)
            {
                StyleLine = StyleLine.Substring(p1, p2 - p1);
                foreach (var item in Microsoft.VisualBasic.Strings.Split(StyleLine, ";"))
                {
                    var Split = Microsoft.VisualBasic.Strings.Split(item, ":");
                    if (Split.Length == 2)
                    {
                        var Item = new StyleItem(Split[0], Split[1]);
                        s.Add(Item);
                    }
                }
            }
            return s;
        }

        /// <summary>
        /// The pipe after each closing brace marks rule boundaries for ExtractStyles.
        /// </summary>
        private string CleanupStyleString(string StyleString)
        {
            StyleString = StyleString.Replace("\r\n", "");
            StyleString = StyleString.Replace("\t", "");
            StyleString = StyleString.Replace("  ", " ");
            StyleString = StyleString.Replace("}", "}|");
            StyleString = Microsoft.VisualBasic.Strings.UCase(StyleString);
            return StyleString;
        }

        /// <summary>
        /// Rules whose name comes out empty are skipped.
        /// </summary>
        private void ExtractStyles(string StyleString)
        {
            StyleString = CleanupStyleString(StyleString);
            foreach (var item in Microsoft.VisualBasic.Strings.Split(StyleString, "|"))
            {
                var s = item;
                s = Microsoft.VisualBasic.Strings.Trim(item);
                if (item.Length > 0)
                {
                    var StyleName = GetStyleName(s);
                    if (StyleName.Length > 0)
                    {
                        var HtmlStyle = new HtmlStyle();
                        HtmlStyle.Name = StyleName;
                        HtmlStyle.StyleItems = GetStyleAttributes(s);
                        _styles.Add(HtmlStyle);
                    }
                }
            }
        }

        public void convert()
        {
            var hdoc = new HtmlDocument();
            hdoc.LoadHtml(_hmtlString);

            var StyleNode = hdoc.DocumentNode.SelectSingleNode("//style");
            if (StyleNode != null & !IgnoreStyles) ExtractStyles(StyleNode.InnerHtml);

            var HtmlBody = hdoc.DocumentNode.SelectSingleNode("//body");
            if (HtmlBody != null) _convertedHtml = FormatHtml(HtmlBody);

            // With no body, or with a body that yields nothing, the input passes through
            // unchanged.
            if (string.IsNullOrEmpty(_convertedHtml)) _convertedHtml = _hmtlString;
            if (IgnoreStyles)
            {
                // Binary comparison is case-sensitive, so only upper-case markup, as produced for
                // kept, translated and br tags, is turned into line breaks.
                _convertedHtml = Microsoft.VisualBasic.Strings.Replace(_convertedHtml, "<P>", "\r\n\r\n", 1, -1, CompareMethod.Binary);
                _convertedHtml = Microsoft.VisualBasic.Strings.Replace(_convertedHtml, "<BR>", "\r\n", 1, -1, CompareMethod.Binary);
                _convertedHtml = Microsoft.VisualBasic.Strings.Replace(_convertedHtml, "<BR/>", "\r\n", 1, -1, CompareMethod.Binary);
                _convertedHtml = Microsoft.VisualBasic.Strings.Replace(_convertedHtml, "</BR>", "", 1, -1, CompareMethod.Binary);
                _convertedHtml = Microsoft.VisualBasic.Strings.Replace(_convertedHtml, "&nbsp;", "", 1, -1, CompareMethod.Binary);
            }
        }
    }
}
