/*
 * A combo box that resizes its own width on every text change to the measured text plus 40 pixels
 * for the drop-down arrow, never below MinimumSize width.
 */
using System;
using System.Linq;
using System.Windows.Forms;

namespace TallaNex
{
    public class ComboBoxAutoSize : ComboBox
    {
        private const int DROP_GLYPH_WIDTH = 40;

        public int AutoSizePadding
        {
            get;
            set;
        } = 20;

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            this.Width = Math.Max(TextRenderer.MeasureText(this.Text, this.Font).Width + DROP_GLYPH_WIDTH, this.MinimumSize.Width);
        }

    }
}
