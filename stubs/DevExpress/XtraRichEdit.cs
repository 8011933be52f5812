// Stand-in for DevExpress XtraRichEdit (not served), built on Windows Forms: RichEditControl is a RichTextBox
// that takes and gives HTML (b/i/u, line breaks, aligned paragraphs) and offers the document calls the callers make.
using System;
using System.Drawing;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit
{
    public enum DocumentLayoutUnit { Document, Twip, Pixel, Point, Millimeter, Centimeter, Inch }

    /// <summary>Rich text editor on RichTextBox. The text and its bold/italic/underline and paragraph alignment
    /// are kept in a character model that is shown through RTF; edits typed in the box are merged into the model.
    /// HtmlText reads and writes that model as HTML (b/strong, i/em, u, br, p/div/li, aligned paragraphs).</summary>
    public class RichEditControl : RichTextBox, System.ComponentModel.ISupportInitialize
    {
        private readonly RichEditDocument _document;
        internal readonly System.Collections.Generic.List<char> Chars = new System.Collections.Generic.List<char>();
        internal readonly System.Collections.Generic.List<FontStyle> Styles = new System.Collections.Generic.List<FontStyle>();
        internal readonly System.Collections.Generic.List<HorizontalAlignment> Aligns = new System.Collections.Generic.List<HorizontalAlignment> { HorizontalAlignment.Left };
        private bool _rendering;

        public RichEditControl()
        {
            _document = new RichEditDocument(this);
            Options = new RichEditControlOptions();
            Views = new RichEditViews();
        }

        public event EventHandler EmptyDocumentCreated;
        public event EventHandler DocumentLoaded;

        public Document Document => _document;
        public RichEditControlOptions Options { get; }
        public RichEditViews Views { get; }
        public RichEditViewType ActiveViewType { get; set; }
        public DocumentLayoutUnit LayoutUnit { get; set; }
        public object MenuManager { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();

        public void BeginInit() { }
        public void EndInit() { }

        public void CreateNewDocument()
        {
            Chars.Clear(); Styles.Clear(); Aligns.Clear(); Aligns.Add(HorizontalAlignment.Left);
            Render();
            EmptyDocumentCreated?.Invoke(this, EventArgs.Empty);
        }

        public string HtmlText
        {
            get => ToHtml();
            set
            {
                // The stub's HTML import drops font, colour, table, image and link markup, whereas
                // DevExpress imports them into the document.
                FromHtml(value ?? "");
                Render();
                if (Chars.Count == 0) EmptyDocumentCreated?.Invoke(this, EventArgs.Empty);
                else DocumentLoaded?.Invoke(this, EventArgs.Empty);
            }
        }

        internal string ModelText => new string(Chars.ToArray());

        /// <summary>Shows the model in the box as RTF, keeping the selection.</summary>
        internal void Render()
        {
            int selStart = SelectionStart, selLength = SelectionLength;
            var sb = new StringBuilder();
            sb.Append(@"{\rtf1\ansi\deff0{\fonttbl{\f0 ").Append(Font.Name).Append(@";}}\fs").Append((int)Math.Round(Font.SizeInPoints * 2)).Append(' ');
            int para = 0;
            FontStyle current = FontStyle.Regular;
            sb.Append(AlignCode(Aligns[0]));
            for (int k = 0; k < Chars.Count; k++)
            {
                char c = Chars[k];
                if (c == '\n')
                {
                    if (current != FontStyle.Regular) { sb.Append(@"\b0\i0\ulnone "); current = FontStyle.Regular; }
                    para++;
                    sb.Append(@"\par\pard").Append(AlignCode(para < Aligns.Count ? Aligns[para] : HorizontalAlignment.Left));
                    continue;
                }
                var st = Styles[k];
                if (st != current)
                {
                    sb.Append((st & FontStyle.Bold) != 0 ? @"\b" : @"\b0").Append((st & FontStyle.Italic) != 0 ? @"\i" : @"\i0").Append((st & FontStyle.Underline) != 0 ? @"\ul " : @"\ulnone ");
                    current = st;
                }
                if (c == '\\' || c == '{' || c == '}') sb.Append('\\').Append(c);
                else if (c > 127) sb.Append(@"\u").Append((int)(short)c).Append('?');
                else if (c != '\r') sb.Append(c);
            }
            sb.Append('}');
            _rendering = true;
            try { Rtf = sb.ToString(); }
            finally { _rendering = false; }
            if (selStart <= TextLength) Select(selStart, Math.Min(selLength, TextLength - selStart));
        }

        private static string AlignCode(HorizontalAlignment a) => a == HorizontalAlignment.Center ? @"\qc " : a == HorizontalAlignment.Right ? @"\qr " : @"\ql ";

        /// <summary>Text typed, cut or pasted in the box: the changed span is replaced in the model; new characters
        /// take the style of the character before them.</summary>
        protected override void OnTextChanged(EventArgs e)
        {
            if (!_rendering) MergeEdit(Text.Replace("\r", ""));
            base.OnTextChanged(e);
        }

        private void MergeEdit(string now)
        {
            var old = ModelText;
            if (old == now) return;
            int pre = 0;
            while (pre < old.Length && pre < now.Length && old[pre] == now[pre]) pre++;
            int suf = 0;
            while (suf < old.Length - pre && suf < now.Length - pre && old[old.Length - 1 - suf] == now[now.Length - 1 - suf]) suf++;
            var style = pre > 0 ? Styles[pre - 1] : Styles.Count > 0 ? Styles[0] : FontStyle.Regular;
            int removed = old.Length - pre - suf;
            int parasBefore = CountBreaks(0, pre);
            int removedBreaks = CountBreaks(pre, removed);
            Chars.RemoveRange(pre, removed); Styles.RemoveRange(pre, removed);
            var inserted = now.Substring(pre, now.Length - pre - suf);
            Chars.InsertRange(pre, inserted); Styles.InsertRange(pre, System.Linq.Enumerable.Repeat(style, inserted.Length));
            int addedBreaks = 0; foreach (var ch in inserted) if (ch == '\n') addedBreaks++;
            if (removedBreaks > 0) Aligns.RemoveRange(parasBefore + 1, Math.Min(removedBreaks, Aligns.Count - parasBefore - 1));
            for (int k = 0; k < addedBreaks; k++) Aligns.Insert(Math.Min(parasBefore + 1, Aligns.Count), parasBefore < Aligns.Count ? Aligns[parasBefore] : HorizontalAlignment.Left);
            while (Aligns.Count < CountBreaks(0, Chars.Count) + 1) Aligns.Add(HorizontalAlignment.Left);
        }

        internal int CountBreaks(int start, int length)
        {
            int n = 0;
            for (int k = start; k < start + length && k < Chars.Count; k++) if (Chars[k] == '\n') n++;
            return n;
        }

        private void FromHtml(string html)
        {
            Chars.Clear(); Styles.Clear(); Aligns.Clear(); Aligns.Add(HorizontalAlignment.Left);
            var tokens = Regex.Split(html, "(<[^>]*>)");
            int b = 0, i = 0, u = 0;
            bool pendingBreak = false;
            void Break(HorizontalAlignment next) { Chars.Add('\n'); Styles.Add(FontStyle.Regular); Aligns.Add(next); }
            foreach (var t in tokens)
            {
                if (t.Length == 0) continue;
                if (t[0] == '<')
                {
                    var m = Regex.Match(t, @"^<\s*(/?)\s*([a-zA-Z0-9]+)");
                    if (!m.Success) continue;
                    bool close = m.Groups[1].Value == "/";
                    int d = close ? -1 : 1;
                    switch (m.Groups[2].Value.ToLowerInvariant())
                    {
                        case "b": case "strong": b = Math.Max(0, b + d); break;
                        case "i": case "em": i = Math.Max(0, i + d); break;
                        case "u": u = Math.Max(0, u + d); break;
                        case "br": if (pendingBreak) { Break(HorizontalAlignment.Left); pendingBreak = false; } Break(HorizontalAlignment.Left); break;
                        case "p": case "div": case "li": case "h1": case "h2": case "h3": case "h4": case "tr":
                            if (close) pendingBreak = Chars.Count > 0;
                            else
                            {
                                var align = Regex.Match(t, @"(text-align\s*:\s*|align\s*=\s*[""']?)(center|right)", RegexOptions.IgnoreCase);
                                var a = !align.Success ? HorizontalAlignment.Left : align.Groups[2].Value.ToLowerInvariant() == "center" ? HorizontalAlignment.Center : HorizontalAlignment.Right;
                                if (Chars.Count > 0 && Chars[Chars.Count - 1] != '\n') Break(a);
                                else Aligns[Aligns.Count - 1] = a;
                                pendingBreak = false;
                            }
                            break;
                    }
                    continue;
                }
                var text = WebUtility.HtmlDecode(Regex.Replace(t, @"\s+", " "));
                if (text.Trim().Length == 0 && (Chars.Count == 0 || Chars[Chars.Count - 1] == '\n' || pendingBreak)) continue;
                if (pendingBreak) { Break(HorizontalAlignment.Left); pendingBreak = false; }
                var style = FontStyle.Regular;
                if (b > 0) style |= FontStyle.Bold;
                if (i > 0) style |= FontStyle.Italic;
                if (u > 0) style |= FontStyle.Underline;
                foreach (var c in text) { Chars.Add(c == '\u00a0' ? ' ' : c); Styles.Add(style); }
            }
        }

        private string ToHtml()
        {
            var sb = new StringBuilder();
            int para = 0;
            var line = new StringBuilder();
            FontStyle current = FontStyle.Regular;
            void EndLine(bool last)
            {
                Close(line, current); current = FontStyle.Regular;
                var a = para < Aligns.Count ? Aligns[para] : HorizontalAlignment.Left;
                if (a != HorizontalAlignment.Left) sb.Append("<p style=\"text-align:").Append(a == HorizontalAlignment.Center ? "center" : "right").Append("\">").Append(line).Append("</p>");
                else { sb.Append(line); if (!last && (para + 1 >= Aligns.Count || Aligns[para + 1] == HorizontalAlignment.Left)) sb.Append("<br>"); }
                line.Clear();
                para++;
            }
            for (int k = 0; k < Chars.Count; k++)
            {
                char c = Chars[k];
                if (c == '\n') { EndLine(false); continue; }
                var style = Styles[k];
                if (style != current) { Close(line, current); Open(line, style); current = style; }
                line.Append(WebUtility.HtmlEncode(c.ToString()));
            }
            EndLine(true);
            return sb.ToString();
        }

        private static void Open(StringBuilder sb, FontStyle s)
        {
            if ((s & FontStyle.Bold) != 0) sb.Append("<b>");
            if ((s & FontStyle.Italic) != 0) sb.Append("<i>");
            if ((s & FontStyle.Underline) != 0) sb.Append("<u>");
        }

        private static void Close(StringBuilder sb, FontStyle s)
        {
            if ((s & FontStyle.Underline) != 0) sb.Append("</u>");
            if ((s & FontStyle.Italic) != 0) sb.Append("</i>");
            if ((s & FontStyle.Bold) != 0) sb.Append("</b>");
        }
    }

    public enum RichEditViewType { Draft, PrintLayout, Simple }

    public class RichEditControlOptions
    {
    }
    public class RichEditViews
    {
        public RichEditView SimpleView { get; } = new RichEditView();
    }
    /// <summary>
    /// BackColor and AllowDisplayLineNumbers are stored but never applied to the box in this stub,
    /// unlike the DevExpress view.
    /// </summary>
    public class RichEditView { public System.Drawing.Color BackColor { get; set; } public bool AllowDisplayLineNumbers { get; set; } }

    internal class RichEditDocument : Document
    {
        private readonly RichEditControl _box;
        public RichEditDocument(RichEditControl box) { _box = box; }

        public override DocumentRange Selection => new DocumentRange(_box.SelectionStart, _box.SelectionLength);
        /// <summary>
        /// Changes to this object are never read, so setting default alignment or spacing has no
        /// effect here, unlike DevExpress, where it sets the document defaults.
        /// </summary>
        public override ParagraphProperties DefaultParagraphProperties { get; } = new ParagraphProperties();
        public override string Text => _box.ModelText;

        public override int ReplaceAll(string find, string replaceWith, SearchOptions options)
        {
            if (string.IsNullOrEmpty(find)) return 0;
            replaceWith = replaceWith ?? "";
            int count = 0, at = 0;
            // SearchOptions.WholeWord is ignored, so a match inside a longer word is replaced too;
            // DevExpress skips such matches when that flag is set.
            var comparison = (options & SearchOptions.CaseSensitive) != 0 ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            while ((at = _box.ModelText.IndexOf(find, at, comparison)) >= 0)
            {
                var style = _box.Styles[at];
                int breaksBefore = _box.CountBreaks(0, at), removedBreaks = _box.CountBreaks(at, find.Length);
                _box.Chars.RemoveRange(at, find.Length); _box.Styles.RemoveRange(at, find.Length);
                _box.Chars.InsertRange(at, replaceWith); _box.Styles.InsertRange(at, System.Linq.Enumerable.Repeat(style, replaceWith.Length));
                if (removedBreaks > 0) _box.Aligns.RemoveRange(breaksBefore + 1, removedBreaks);
                foreach (var ch in replaceWith) if (ch == '\n') _box.Aligns.Insert(breaksBefore + 1, HorizontalAlignment.Left);
                at += replaceWith.Length;
                count++;
            }
            if (count > 0) _box.Render();
            return count;
        }

        public override CharacterProperties BeginUpdateCharacters(DocumentRange range)
        {
            var p = new CharacterProperties(range);
            int start = range.Start.ToInt(), end = Math.Min(_box.Chars.Count, start + range.Length);
            bool? Same(FontStyle flag)
            {
                bool? v = null;
                for (int k = start; k < end; k++)
                {
                    if (_box.Chars[k] == '\n') continue;
                    bool has = (_box.Styles[k] & flag) != 0;
                    if (v == null) v = has; else if (v != has) return null;
                }
                return v ?? false;
            }
            p.Bold = Same(FontStyle.Bold);
            p.Italic = Same(FontStyle.Italic);
            var ul = Same(FontStyle.Underline);
            p.Underline = ul == null ? (UnderlineType?)null : ul.Value ? UnderlineType.Single : UnderlineType.None;
            p.Changed = false;
            return p;
        }

        public override void EndUpdateCharacters(CharacterProperties p)
        {
            int start = p.Range.Start.ToInt(), end = Math.Min(_box.Chars.Count, start + p.Range.Length);
            for (int k = start; k < end; k++)
            {
                var style = _box.Styles[k];
                if (p.Bold.HasValue) style = p.Bold.Value ? style | FontStyle.Bold : style & ~FontStyle.Bold;
                if (p.Italic.HasValue) style = p.Italic.Value ? style | FontStyle.Italic : style & ~FontStyle.Italic;
                // Any underline other than None, Double included, becomes the single underline
                // FontStyle offers; DevExpress keeps the double underline.
                if (p.Underline.HasValue) style = p.Underline.Value != UnderlineType.None ? style | FontStyle.Underline : style & ~FontStyle.Underline;
                _box.Styles[k] = style;
            }
            _box.Render();
        }

        /// <summary>
        /// The returned properties start with Alignment and SpacingAfter null instead of the
        /// range's current values, unlike DevExpress, which fills them from the paragraphs.
        /// </summary>
        public override ParagraphProperties BeginUpdateParagraphs(DocumentRange range) => new ParagraphProperties { Range = range };

        public override void EndUpdateParagraphs(ParagraphProperties p)
        {
            if (p.Range == null || !p.Alignment.HasValue) return;
            // Justify falls through to left alignment here because HorizontalAlignment has no
            // justified value, and SpacingAfter is never read; DevExpress justifies and spaces the
            // paragraphs.
            var a = p.Alignment == ParagraphAlignment.Center ? HorizontalAlignment.Center : p.Alignment == ParagraphAlignment.Right ? HorizontalAlignment.Right : HorizontalAlignment.Left;
            int first = _box.CountBreaks(0, p.Range.Start.ToInt());
            int last = first + _box.CountBreaks(p.Range.Start.ToInt(), p.Range.Length);
            for (int k = first; k <= last && k < _box.Aligns.Count; k++) _box.Aligns[k] = a;
            _box.Render();
        }
    }
}

namespace DevExpress.XtraRichEdit.API.Native
{
    [Flags]
    public enum SearchOptions { None = 0, CaseSensitive = 1, WholeWord = 2 }
    public enum UnderlineType { None = 0, Single = 1, Double = 3 }
    public enum ParagraphAlignment { Left, Right, Center, Justify }

    public abstract class Document
    {
        public abstract DocumentRange Selection { get; }
        public abstract ParagraphProperties DefaultParagraphProperties { get; }
        public abstract string Text { get; }
        public abstract int ReplaceAll(string find, string replaceWith, SearchOptions options);
        public abstract CharacterProperties BeginUpdateCharacters(DocumentRange range);
        public abstract void EndUpdateCharacters(CharacterProperties properties);
        public abstract ParagraphProperties BeginUpdateParagraphs(DocumentRange range);
        public abstract void EndUpdateParagraphs(ParagraphProperties properties);
    }

    public class DocumentPosition
    {
        private readonly int _pos;
        public DocumentPosition(int pos) { _pos = pos; }
        public int ToInt() => _pos;
    }

    public class DocumentRange
    {
        public DocumentRange(int start, int length) { Start = new DocumentPosition(start); Length = length; End = new DocumentPosition(start + length); }
        public DocumentPosition Start { get; }
        public DocumentPosition End { get; }
        public int Length { get; }
    }

    public class CharacterProperties
    {
        public CharacterProperties(DocumentRange range) { Range = range; }
        internal bool Changed { get; set; }
        internal DocumentRange Range { get; }
        public bool? Bold { get; set; }
        public bool? Italic { get; set; }
        public UnderlineType? Underline { get; set; }
    }

    public class ParagraphProperties
    {
        internal DocumentRange Range { get; set; }
        public ParagraphAlignment? Alignment { get; set; }
        public float? SpacingAfter { get; set; }
    }
}
