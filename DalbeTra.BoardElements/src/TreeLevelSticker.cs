/*
 * Shows a level label with up and down buttons that raise MoveUp and MoveDown, and shades its
 * panel while the mouse hovers over it. It registers itself as an application-wide message filter
 * on construction and removes itself on dispose. That lets PreFilterMessage see each message and
 * compare the cursor position with the control's client area.
 */
using DalbeTra.BoardElements.Properties;
using DalbeTra.Api.Gui;
using System;
using System.Linq;
using System.Windows.Forms;

namespace DalbeTra.BoardElements
{
    public partial class TreeLevelSticker : UserControl, IMessageFilter
    {
        private const int WM_MOUSEMOVE = 0x200;
        /// <summary>
        /// True while the cursor is inside, so the panel color changes only when the cursor enters
        /// or leaves.
        /// </summary>
        private bool __MOUSE_IN = false;

        public TreeLevelSticker()
        {
            Application.AddMessageFilter(this);
            InitializeComponent();
        }

        #region Custom members

        public string Label { get => this.LabelLbl.Text; set => this.LabelLbl.Text = value; }
        public delegate void MoveUpHandler(object source, EventArgs e);
        public event MoveUpHandler MoveUp;

        private void MoveUpBtn_Click(object sender, EventArgs e) { this.MoveUp?.Invoke(this, new EventArgs()); }
        public delegate void MoveDownHandler(object source, EventArgs e);
        public event MoveDownHandler MoveDown;
        private void MoveDownBtn_Click(object sender, EventArgs e) { this.MoveDown?.Invoke(this, new EventArgs()); }
        public bool PreFilterMessage(ref Message m)
        {
            // Skips hover tracking while this control or its form is hidden or disabled, or the
            // form cannot take focus. The method always returns false, so no message is consumed.
            if (!Visible || !Enabled || ParentForm == null || !ParentForm.Visible || !ParentForm.CanFocus)
                return false;
            var PointInScreen = Cursor.Position;                // Cursor location in Screen Coordinates
            if (!ClientRectangle.Contains(PointToClient(PointInScreen)))            // test if mouse is out of our client rectangle
            {
                // Leaving is detected only on a mouse-move message, while entering is noticed on
                // any message that arrives with the cursor inside.
                if (__MOUSE_IN && m.Msg == WM_MOUSEMOVE)
                {
                    __MOUSE_IN = false;
                    // The shade amount is 10 after leaving and 20 while hovering.
                    this.LabelTylt.BackColor = BackColor.Shaded(10, true);
                }
            }
            else if (!__MOUSE_IN)
            {
                __MOUSE_IN = true;
                this.LabelTylt.BackColor = BackColor.Shaded(20, true);
            }
            return false;
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null) components.Dispose();
                // Removing the filter stops the application from calling into a disposed control.
                Application.RemoveMessageFilter(this);
            }
            base.Dispose(disposing);
        }

        #endregion
    }
}
