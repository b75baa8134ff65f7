using Pango.Properties;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Pango.UI
{
    /// <summary>
    /// Picture Box that acts like a checkbox between two images
    /// </summary>
    [DefaultEvent("PropertyChanged")]
    public class PictureBoxToggle : Control, INotifyPropertyChanged
    {
        /// <summary>
        /// Both images default to the project's resource images and may be set to null, in which
        /// case nothing is drawn.
        /// </summary>
        public Image ImageChecked { get; set; } = Resources.Visible;

        public Image ImageUnchecked { get; set; } = Resources.NotVisible;

        /// <summary>
        /// Occurs when valueChanged.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Sets the property value and fires the corresponding event if the previous value differs from the new value
        /// </summary>
        /// <typeparam name="T"></typeparam>		
        protected bool OnPropertyChanged<T>(ref T _storage, T value, [CallerMemberName] String propertyName = null)
        {
            if (object.Equals(_storage, value)) return false;
            _storage = value;
            this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
            return true;
        }

        private bool _Checked = false;

        //Control that is toggled with the checked property
        private Control _BoundControl;

        public PictureBoxToggle()
        {
            this.Cursor = Cursors.Hand;
        }

        #region Properties
        /// <summary>
        /// Current state of this toggle.
        /// </summary>
        public bool Checked
        {
            get => this._Checked;
            set
            {
                // Only an actual change updates the bound control's visibility and triggers a
                // repaint.
                if (this.OnPropertyChanged<bool>(ref this._Checked, value, "Checked"))
                {
                    if (this.BoundControl != null)
                        this.BoundControl.Visible = this._Checked;

                    this.Invalidate();
                }
            }
        }

        public Control BoundControl
        {
            get => this._BoundControl;
            set
            {
                // Assigning a control sets its visibility to match Checked at once. The previously
                // bound control is left as it was.
                if (this.OnPropertyChanged<Control>(ref this._BoundControl, value, "BoundControl"))
                    if (this._BoundControl != null)
                        this._BoundControl.Visible = this.Checked;
            }
        }

        #endregion

        #region Miscealenous functions / Events

        /// <summary>
        /// The image is drawn during background painting, and the Invalidate in Checked is what
        /// redraws it after a toggle.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);

            //image sometimes had some issues drawing over... this seems to reset its drawing ability? probably not quite...
            Image source = _Checked ? this.ImageChecked : this.ImageUnchecked;
            // Drawing from a new Bitmap copy means the disabling conversion and the Dispose calls
            // below never touch the shared ImageChecked or ImageUnchecked.
            Image image = source == null ? null : new Bitmap(source);
            if (image != null)
            {
                if (!this.Enabled)
                {
                    Image disabled = ToolStripRenderer.CreateDisabledImage(image);
                    // The copy is no longer needed once its greyed version exists.
                    image.Dispose();
                    image = disabled;
                }

                // The image is stretched to the control's full width and height, and its aspect
                // ratio is not kept.
                pevent.Graphics.DrawImage(image, new Rectangle(0, 0, this.Bounds.Width, this.Bounds.Height));
                image.Dispose();
            }
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            // base.OnClick runs first, so Click handlers still see the old Checked value. Each
            // click flips the state.
            this.Checked = !this.Checked;
        }
        #endregion
    }
}
