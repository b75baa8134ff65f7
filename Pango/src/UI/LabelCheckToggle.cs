/*
 * Combines a check box, a two-image toggle and a text label in one table row, and places that row
 * inside an outer three-by-three frame panel whose spacer rows and columns position it within the
 * control. Text, the two images and Activated forward straight to the label and image toggle,
 * while Checked forwards to the check box. The image toggle is shown only while the box is checked
 * or when ToggleOnly hides the box. Change notifications from both inner controls are raised again
 * from this control under the names Checked and Activated.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Pango.UI
{
    /// <summary>
    /// Check Box with a changing image
    /// </summary>
    [DefaultEvent("PropertyChanged")]
    public partial class LabelCheckToggle : UserControl, INotifyPropertyChanged
    {
        /// <summary>
        /// Occurs when checkedChanged.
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

        /// <summary>
        /// TopLeft matches the row and column styles the designer gives the frame, so no rebuild is
        /// needed until a different alignment is set.
        /// </summary>
        private ContentAlignment _Alignement = ContentAlignment.TopLeft;
        private bool _ToggleOnly = false;

        public LabelCheckToggle()
        {
            InitializeComponent();

            // Passes the image toggle's own notifications on to listeners of this control; see
            // ImagePropertyChanged.
            this.ImagePT.PropertyChanged += ImagePropertyChanged;
        }

        #region Properties

        /// <summary>
        /// With these attributes, Text shows, serializes and binds like other properties, but its
        /// value lives only in the name label.
        /// </summary>
        [Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), EditorBrowsable(EditorBrowsableState.Always), Bindable(true)]
        public override string Text { get => this.NameLbl.Text; set => this.NameLbl.Text = value; }

        public System.Drawing.Image ImageToggled { get => this.ImagePT.ImageChecked; set => this.ImagePT.ImageChecked = value; }
        public System.Drawing.Image ImageUntoggled { get => this.ImagePT.ImageUnchecked; set => this.ImagePT.ImageUnchecked = value; }
        /// <summary>
        /// Activated is the image toggle's state, separate from Checked; clicking the image flips
        /// it.
        /// </summary>
        public bool Activated { get => this.ImagePT.Checked; set => this.ImagePT.Checked = value; }

        private void ImagePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // The image toggle also notifies for BoundControl, and only its Checked change is
            // passed on, renamed to Activated.
            if (e.PropertyName == "Checked")
                this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Activated"));
        }
        public ContentAlignment Alignment
        {
            get => this._Alignement;
            set
            {
                // Setting the current value again skips the layout rebuild.
                if (this._Alignement != value)
                {
                    this._Alignement = value;
                    try
                    {
                        // The frame's middle cell holds the content row, and its outer rows and
                        // columns act as spacers. A spacer of absolute zero collapses that side,
                        // while one at 100 percent takes the spare room and pushes the content
                        // toward the zero side. For Middle rows or Center columns both spacers are
                        // 100 percent, so they share the room and centre the content.
                        this.Frame.SuspendLayout();

                        // Styles are added in order top, content, bottom, because the panel
                        // applies row styles by index.
                        this.Frame.RowStyles.Clear();

                        if (this._Alignement == ContentAlignment.TopLeft ||
                            this._Alignement == ContentAlignment.TopCenter ||
                            this._Alignement == ContentAlignment.TopRight)
                            this.Frame.RowStyles.Add(new RowStyle(SizeType.Absolute, 0F)); //Top
                        else
                            this.Frame.RowStyles.Add(new RowStyle(SizeType.Percent, 100F)); //Top

                        // The content row sizes to the inner panel.
                        this.Frame.RowStyles.Add(new RowStyle(SizeType.AutoSize, 0F));

                        if (this._Alignement == ContentAlignment.BottomLeft ||
                            this._Alignement == ContentAlignment.BottomCenter ||
                            this._Alignement == ContentAlignment.BottomRight)
                            this.Frame.RowStyles.Add(new RowStyle(SizeType.Absolute, 0F)); //Bottom
                        else
                            this.Frame.RowStyles.Add(new RowStyle(SizeType.Percent, 100F)); //Bottom

                        this.Frame.ColumnStyles.Clear();

                        if (this._Alignement == ContentAlignment.TopLeft ||
                            this._Alignement == ContentAlignment.MiddleLeft ||
                            this._Alignement == ContentAlignment.BottomLeft)
                            this.Frame.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 0F)); //Left
                        else
                            this.Frame.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F)); //Left

                        // The content column sizes to the inner panel.
                        this.Frame.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize, 0F));

                        if (this._Alignement == ContentAlignment.TopRight ||
                            this._Alignement == ContentAlignment.MiddleRight ||
                            this._Alignement == ContentAlignment.BottomRight)
                            this.Frame.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 0F)); //Right
                        else
                            this.Frame.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F)); //Right
                    }
                    finally
                    {
                        // This sits in finally so that layout resumes even if building the styles
                        // throws, and true runs a layout pass at once to apply the new styles.
                        this.Frame.ResumeLayout(true);
                    }
                }
            }
        }

        public bool ToggleOnly
        {
            get => this._ToggleOnly;
            set
            {
                this._ToggleOnly = value;
                // With the box hidden, SyncToggleViz forces the image visible, leaving only the
                // image and label.
                this.CheckboxCBX.Visible = !this.ToggleOnly;
                this.SyncToggleViz();
            }
        }

        /// <summary>
        /// The box's CheckedChanged handler raises the notification, so setting the value it
        /// already has raises nothing.
        /// </summary>
        public bool Checked { get => this.CheckboxCBX.Checked; set => this.CheckboxCBX.Checked = value; }

        private void CheckboxCBX_CheckedChanged(object sender, EventArgs e)
        {
            // Listeners are notified first, then the image visibility is updated.
            this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Checked"));
            this.SyncToggleViz();
        }

        private void SyncToggleViz()
        {
            // Example: with ToggleOnly false, unchecking the box hides the image; with ToggleOnly
            // true the image stays visible whatever the box holds.
            this.ImagePT.Visible = this.CheckboxCBX.Checked || this.ToggleOnly;
        }
        #endregion
    }
}
