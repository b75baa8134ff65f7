// Stand-in for FastColoredTextBox's autocomplete pop-up (AutocompleteMenu, AutocompleteItem): as the user types in
// the box, the items that begin with the word before the caret are listed under it; a click puts the item's text
// in place of that word.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace FastColoredTextBoxNS
{
    /// <summary>
    /// Compare returns a bool in this stub, where FastColoredTextBox returns a CompareResult that
    /// can also mark an item as the one to preselect.
    /// </summary>
    public class AutocompleteItem
    {
        public AutocompleteItem() { }
        public AutocompleteItem(string text) { Text = text; }
        public AutocompleteItem(string text, int imageIndex) : this(text) { ImageIndex = imageIndex; }
        public AutocompleteItem(string text, int imageIndex, string menuText) : this(text, imageIndex) { MenuText = menuText; }

        public string Text { get; set; }
        public string MenuText { get; set; }
        public int ImageIndex { get; set; } = -1;

        /// <summary>True when the item fits the word typed so far.</summary>
        public virtual bool Compare(string fragmentText) =>
            Text != null && Text.StartsWith(fragmentText, StringComparison.OrdinalIgnoreCase) && Text != fragmentText;

        public virtual string GetTextForReplace() => Text;

        public override string ToString() => MenuText ?? Text;
    }

    public class AutocompleteListView
    {
        internal List<AutocompleteItem> All = new List<AutocompleteItem>();
        public void SetAutocompleteItems(IEnumerable<AutocompleteItem> items) { All = items.ToList(); }
    }

    /// <summary>
    /// Only a mouse click picks an item in this stub. The library's menu also moves through the
    /// list with the arrow keys, inserts with Enter or Tab, and can be opened with Ctrl+Space.
    /// </summary>
    public class AutocompleteMenu : ToolStripDropDown
    {
        private readonly FastColoredTextBox _tb;
        private int _fragmentStart;

        public AutocompleteMenu(FastColoredTextBox tb)
        {
            _tb = tb;
            AutoClose = true;
            tb.Box.KeyUp += (s, e) => { if (char.IsLetterOrDigit((char)e.KeyValue) || e.KeyCode == Keys.Back || e.KeyCode == Keys.OemPeriod) ShowMatches(); };
        }

        public AutocompleteListView Items { get; } = new AutocompleteListView();
        public new ImageList ImageList { get; set; }
        public Color SelectedColor { get; set; } = Color.Orange;
        public string SearchPattern { get; set; } = @"[\w\.]";
        public int MinFragmentLength { get; set; } = 2;

        private void ShowMatches()
        {
            var box = _tb.Box;
            int caret = box.SelectionStart;
            _fragmentStart = caret;
            while (_fragmentStart > 0 && Regex.IsMatch(box.Text[_fragmentStart - 1].ToString(), SearchPattern)) _fragmentStart--;
            string fragment = box.Text.Substring(_fragmentStart, caret - _fragmentStart);
            base.Items.Clear();
            if (fragment.Length >= MinFragmentLength)
                foreach (var item in Items.All.Where(i => i.Compare(fragment)))
                {
                    var image = ImageList != null && item.ImageIndex >= 0 && item.ImageIndex < ImageList.Images.Count ? ImageList.Images[item.ImageIndex] : null;
                    var it = item;
                    base.Items.Add(new ToolStripMenuItem(item.ToString(), image, (s, e) => Pick(it)));
                }
            if (base.Items.Count == 0) { Close(); return; }
            Show(box, box.GetPositionFromCharIndex(Math.Max(0, caret - 1)) + new Size(0, box.Font.Height + 2));
            box.Focus();
        }

        private void Pick(AutocompleteItem item)
        {
            var box = _tb.Box;
            box.Select(_fragmentStart, box.SelectionStart - _fragmentStart);
            box.SelectedText = item.GetTextForReplace();
        }
    }
}
