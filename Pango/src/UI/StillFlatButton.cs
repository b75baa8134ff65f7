using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Pango.UI
{
    /// <summary>
    /// A button whose flat hover and pressed colours can follow BackColor, so it looks the same
    /// under the mouse.
    /// </summary>
    public class StillFlatButton : Button, INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Sets the property value and fires the corresponding event if the previous value differs from the new value
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="PropertyName"></param>
        protected bool SetProperty<T>(ref T storage, T value, [CallerMemberName] string PropertyName = null)
        {
            // Returns false and raises nothing when the value is unchanged.
            if (object.Equals(storage, value)) return false;

            storage = value;
            OnPropertyChanged(PropertyName);
            return true;
        }

        protected virtual void OnPropertyChanged([CallerMemberName] string PropertyName = null)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
        }

        [Category("Appearance - Custom")]
        [Description("Keep the over and mouse down backcolor the same as the backcolor")]
        public bool SyncFlatAppearanceBackColors
        {
            get => this._SyncFlatAppearanceBackColors;
            // Colours are synced only when the flag changes. Turning the flag off leaves the last
            // synced colours in place rather than restoring the earlier ones.
            set { if (this.SetProperty<bool>(ref this._SyncFlatAppearanceBackColors, value)) SyncBackColors(); }
        }

        /// <summary>
        /// If true then the flatappearance backcolors and mouse over will match the back color
        /// </summary>
        private bool _SyncFlatAppearanceBackColors = false;

        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            // Any BackColor change re-syncs the flat colours while the flag is on.
            SyncBackColors();
        }

        /// <summary>
        /// Sync the mouse down and over colors along with the border colors to the base backcolor
        /// </summary>
        private void SyncBackColors()
        {
            if (this._SyncFlatAppearanceBackColors)
            {
                this.FlatAppearance.MouseDownBackColor = this.BackColor;
                this.FlatAppearance.MouseOverBackColor = this.BackColor;

                // A transparent BackColor still drives the hover and pressed colours but leaves
                // BorderColor unchanged.
                if (this.BackColor != System.Drawing.Color.Transparent)
                    this.FlatAppearance.BorderColor = this.BackColor;
            }
        }
    }
}
