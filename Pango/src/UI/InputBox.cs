using System.Windows.Forms;

namespace Pango.UI
{
    /// <summary>
    /// Asks the user for one number in a small modal dialog.
    /// </summary>
    public static class InputBox
    {
        /// <summary>
        /// Returns the number entered, or null when the dialog is cancelled.
        /// </summary>
        public static decimal? GetInput(string title, string prompt, decimal value)
        {
            using (var form = new Form { Text = title, FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterParent, MinimizeBox = false, MaximizeBox = false, Width = 300, Height = 140 })
            {
                var label = new Label { Text = prompt, Left = 10, Top = 10, Width = 270 };
                var input = new NumericUpDown { Left = 10, Top = 35, Width = 270, DecimalPlaces = 3, Minimum = -1000000000, Maximum = 1000000000, Value = value };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Left = 120, Top = 65, Width = 75 };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Left = 205, Top = 65, Width = 75 };
                form.Controls.AddRange(new Control[] { label, input, ok, cancel });
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                return form.ShowDialog() == DialogResult.OK ? input.Value : (decimal?)null;
            }
        }
    }
}
