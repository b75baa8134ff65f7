// Stand-in for the FastColoredTextBox control (FastColoredTextBoxNS.FastColoredTextBox): a plain multi-line text box
// inside a user control. It keeps the styles that SetStyle finds by regex, but draws no colours; the editor
// settings (language, brackets, zoom, colours) are kept as plain values.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace FastColoredTextBoxNS
{
    public enum Language { Custom, CSharp, VB, HTML, XML, SQL, PHP, JS, Lua, JSON }

    [Serializable]
    public class ServiceColors
    {
        public Color CollapseMarkerForeColor { get; set; } = Color.Silver;
        public Color CollapseMarkerBackColor { get; set; } = Color.White;
        public Color CollapseMarkerBorderColor { get; set; } = Color.Silver;
        public Color ExpandMarkerForeColor { get; set; } = Color.Red;
        public Color ExpandMarkerBackColor { get; set; } = Color.White;
        public Color ExpandMarkerBorderColor { get; set; } = Color.Silver;
    }

    public abstract class Style { }

    public class TextStyle : Style
    {
        public TextStyle(Brush foreBrush, Brush backgroundBrush, FontStyle fontStyle)
        {
            ForeBrush = foreBrush; BackgroundBrush = backgroundBrush; FontStyle = fontStyle;
        }
        public Brush ForeBrush { get; set; }
        public Brush BackgroundBrush { get; set; }
        public FontStyle FontStyle { get; set; }
    }

    /// <summary>A span of the text, by character offsets.</summary>
    public class Range
    {
        private readonly FastColoredTextBox _tb;
        /// <summary>
        /// Start and End are character offsets into the whole text here. In FastColoredTextBox a
        /// Range's Start and End are Place values, each a character and line pair.
        /// </summary>
        internal readonly int Start, End;

        internal Range(FastColoredTextBox tb, int start, int end) { _tb = tb; Start = start; End = end; }

        public string Text => _tb.Text.Substring(Start, End - Start);

        /// <summary>Removes the given styles (all styles when none is given) from the spans inside this range.</summary>
        public void ClearStyle(params Style[] styles)
        {
            // Only spans that lie wholly inside the range are removed, so a span that reaches past
            // either end keeps its style. In FastColoredTextBox styles belong to single
            // characters, so the part of such a span that falls inside the range is cleared as
            // well.
            _tb.Styled.RemoveAll(s => s.Item2 >= Start && s.Item2 + s.Item3 <= End && (styles.Length == 0 || Array.IndexOf(styles, s.Item1) >= 0));
        }

        /// <summary>Gives the style to each match of the pattern inside this range.</summary>
        public void SetStyle(Style style, string regexPattern)
        {
            foreach (Match m in Regex.Matches(Text, regexPattern))
                _tb.Styled.Add(Tuple.Create(style, Start + m.Index, m.Length));
        }
    }

    public class TextChangedEventArgs : EventArgs
    {
        public TextChangedEventArgs(Range changedRange) { ChangedRange = changedRange; }
        public Range ChangedRange { get; set; }
    }

    [DefaultEvent("TextChanged")]
    public class FastColoredTextBox : UserControl, ISupportInitialize
    {
        internal readonly TextBox Box = new TextBox { Multiline = true, AcceptsTab = true, AcceptsReturn = true, WordWrap = false, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill, BorderStyle = BorderStyle.None, Font = new Font(FontFamily.GenericMonospace, 9.75f) };
        internal readonly List<Tuple<Style, int, int>> Styled = new List<Tuple<Style, int, int>>();

        public FastColoredTextBox()
        {
            Controls.Add(Box);
            // Every change reports the whole text as the changed range. FastColoredTextBox reports
            // only the lines the edit touched, so handlers that restyle the changed range here
            // redo the entire text each time.
            Box.TextChanged += (s, e) => { OnTextChanged(new TextChangedEventArgs(new Range(this, 0, Box.TextLength))); base.OnTextChanged(EventArgs.Empty); };
        }

        [Browsable(true)]
        public override string Text { get => Box.Text; set => Box.Text = value; }
        public string SelectedText { get => Box.SelectedText; set => Box.SelectedText = value; }
        public int SelectionStart { get => Box.SelectionStart; set => Box.SelectionStart = value; }
        public int SelectionLength { get => Box.SelectionLength; set => Box.SelectionLength = value; }

        /// <summary>Replaces the selection with the text; the caret goes after it when jumpToCaret is set.</summary>
        public Range InsertText(string text, bool jumpToCaret = true)
        {
            int start = Box.SelectionStart, caret = Box.SelectionStart + Box.SelectionLength;
            Box.SelectedText = text ?? "";
            if (!jumpToCaret) Box.SelectionStart = caret;
            return new Range(this, start, start + (text ?? "").Length);
        }

        protected virtual void OnTextChanged(TextChangedEventArgs args) { }

        public Language Language { get; set; }
        public ServiceColors ServiceColors { get; set; } = new ServiceColors();
        public int Zoom { get; set; } = 100;
        public int CharHeight { get; set; }
        public int CharWidth { get; set; }
        public Padding Paddings { get; set; }
        public char LeftBracket { get; set; }
        public char RightBracket { get; set; }
        public char[] AutoCompleteBracketsList { get; set; } = new char[0];
        public string AutoIndentCharsPatterns { get; set; }
        public string CommentPrefix { get; set; }
        public Brush BackBrush { get; set; }
        public Color SelectionColor { get; set; }
        public Color DisabledColor { get; set; }
        public bool IsReplaceMode { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
