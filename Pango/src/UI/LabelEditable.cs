/*
 * Shows a piece of text as a clickable label that can be swapped for a text box to edit it, with a
 * small edit button beside them. Clicking the label enters edit mode and the button toggles it,
 * while focus leaving the text box ends it unless the pointer is on the button. Text set through
 * the Text property is copied to the label and the text box, and typing writes back through Text
 * and resizes the box. A message filter, added in the constructor and removed in Dispose, decides
 * when the button is shown.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Pango.UI
{
    using Application = System.Windows.Forms.Application;
    public class LabelEditable : System.Windows.Forms.UserControl, System.Windows.Forms.IMessageFilter
    {
        /// <summary>
        /// Window message numbers for mouse move and mouse leave, the only two messages that make
        /// the filter recheck the button.
        /// </summary>
        const int WM_MOUSELEAVE = 0x02A3;
        const int WM_MOUSEMOVE = 0x0200;

        private System.ComponentModel.IContainer components = null;

        public LabelEditable()
        {
            InitializeComponent();
            // Hooked after InitializeComponent so that EditTB already exists.
            EditTB.LostFocus += OnEditTB_LostFocus;
            // The filter sees mouse messages for every window in the application, so the edit
            // button can still hide when the pointer leaves quickly onto another control.
            Application.AddMessageFilter(this);
        }

        // https://stackoverflow.com/questions/10805874/c-sharp-fires-mouse-leave-event-too-late-when-mouse-move-quickly
        public bool PreFilterMessage(ref Message m)

        {
            // These messages may belong to any window of the application, so the check uses the
            // current pointer position rather than the window that received the message.
            if (m.Msg == WM_MOUSEMOVE || m.Msg == WM_MOUSELEAVE)
                SetEditButtonVisible();

            // Returning false lets every message go on to its normal handling.
            return false;
        }


        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();

                // Removing the filter is required, because otherwise the application keeps the
                // disposed control registered and keeps calling it on every mouse message.
                Application.RemoveMessageFilter(this);
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Changed only inside SetEditMode, and the property has no setter, so the mode can't be
        /// switched from outside.
        /// </summary>
        private bool _IsEditMode = false;
        public bool IsEditMode
        {
            get
            {
                return _IsEditMode;
            }
        }

        int _MaxAutoWidth = 300;
        public int MaxAutoWidth
        {
            get
            {
                return _MaxAutoWidth;
            }
            set
            {
                // Setting either bound resizes the text box at once, without waiting for the text
                // to change.
                _MaxAutoWidth = value;
                AutoWidthEditTB();
            }
        }

        int _MinAutoWidth = 50;
        public int MinAutoWidth
        {
            get
            {
                return _MinAutoWidth;
            }
            set
            {
                _MinAutoWidth = value;
                AutoWidthEditTB();
            }
        }

        private void SetEditMode(bool editMode)
        {
            // Repeated calls with the current mode do nothing, so SetEditMode(false) running again
            // after the button has already ended editing has no effect.
            if (_IsEditMode == editMode)
                return;

            // The flag changes before the text box is hidden, so any LostFocus raised by hiding it
            // finds the mode already off and stops at the guard.
            _IsEditMode = editMode;

            if (editMode)
            {
                Label.Visible = false;
                EditTB.Visible = true;
            }
            else
            {
                EditTB.Visible = false;
                Label.Visible = true;
            }

            // Focus is set only after the text box is visible, since a hidden control cannot take
            // it.
            if (editMode)
                ActiveControl = EditTB;

            SetEditButtonVisible();
        }

        private void ToggleEditMode()
        {
            SetEditMode(!_IsEditMode);
        }


        private void SetEditButtonVisible()
        {
            // Shown while editing (the text box is the active control) or while the pointer is
            // inside this control. MousePosition is in screen coordinates, so it is converted to
            // client coordinates first.
            this.EditBtn.Visible = this.EditTB == this.ActiveControl
                                    || this.ClientRectangle.Contains(this.PointToClient(MousePosition));
        }



        private void OnEditTB_LostFocus(object sender, System.EventArgs e)
        {
            // Focus going to the edit button is left for its click to end editing.
            if (EditBtn.Visible && EditBtn.ClientRectangle.Contains(EditBtn.PointToClient(MousePosition)))
                return;
            SetEditMode(false);
        }

        private void Label_Click(object sender, System.EventArgs e)
        {
            SetEditMode(true);
        }

        private void EditBtn_Click(object sender, EventArgs e)
        {
            // Works both ways: from label view it starts editing, and while editing it ends it,
            // the case that LostFocus leaves to this click.
            ToggleEditMode();
        }

        /// <summary>
        /// UserControl hides Text from the designer by default, so these attributes make it show in
        /// the property grid and be saved.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [Browsable(true)]
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                // Both children get the text, so whichever one is visible shows the same value.
                base.Text = value;
                Label.Text = value;
                EditTB.Text = value;
            }
        }

        private void EditTB_TextChanged(object sender, System.EventArgs e)
        {
            // Writing back through Text also updates the label, so the edited text is shown after
            // leaving edit mode.
            Text = EditTB.Text;
            AutoWidthEditTB();
        }

        private void AutoWidthEditTB()
        {
            // Measured text width plus 25 px, clamped to the range. If MinAutoWidth exceeds
            // MaxAutoWidth, the minimum wins. Text measuring 100 px gives 125.
            EditTB.Width = Math.Max(Math.Min(MaxAutoWidth, TextRenderer.MeasureText(Text, Font).Width + 25),
                                    MinAutoWidth);
        }



        private void Ctrls_SizeChanged(object sender, EventArgs e)
        {
            // The label and the text box share column 0 while the button spans both rows, so each
            // is centred against the button.
            AlignCenter(Label, EditBtn);
            AlignCenter(EditTB, EditBtn);
        }

        private void AlignCenter(Control ctrl1, Control ctrl2)
        {
            // Pads the shorter control so both are centred, with an odd gap putting the extra
            // pixel below. A 13 px label beside the 20 px button gets a 3 px top margin and a 4 px
            // bottom margin.
            double diff = (ctrl1.Height - ctrl2.Height) / 2.0;
            // c1 is the taller control and c2 the shorter one that gets the padding. Equal heights
            // give a diff of 0, so the else branch sets zero margins on both.
            Control c1, c2;
            if(diff > 0)
            {
                c1 = ctrl1;
                c2 = ctrl2;
            }
            else
            {
                c1 = ctrl2;
                c2 = ctrl1;
                diff = -diff;
            }
            c2.Margin = new Padding(0, (int)Math.Floor(diff), 0, (int)Math.Ceiling(diff));
            c1.Margin = new Padding(0);
        }

        private void EditBtn_SizeChanged(object sender, EventArgs e)
        {

        }


        #region UI
        /// <summary>
        /// Builds a two-row table with the label in row 0 and the text box in row 1 of column 0,
        /// and the button in column 1 across both rows. Only one of the label and the text box is
        /// visible at a time.
        /// </summary>
        private void InitializeComponent()
        {
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.Label = new System.Windows.Forms.Label();
            this.EditTB = new System.Windows.Forms.TextBox();
            this.EditBtn = new HoverButton(); 
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.AutoSize = true;
            this.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.TableLayoutPanel1.ColumnCount = 2;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.TableLayoutPanel1.Controls.Add(this.Label, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.EditTB, 0, 1);
            this.TableLayoutPanel1.Controls.Add(this.EditBtn, 1, 0);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 2;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.Size = new System.Drawing.Size(59, 42);
            this.TableLayoutPanel1.TabIndex = 1;
            // 
            // Label
            // 
            this.Label.AutoSize = true;
            this.Label.Cursor = System.Windows.Forms.Cursors.Hand;
            this.Label.Dock = System.Windows.Forms.DockStyle.Top;
            this.Label.Location = new System.Drawing.Point(0, 4);
            this.Label.Margin = new System.Windows.Forms.Padding(0, 4, 0, 5);
            this.Label.Name = "Label";
            this.Label.Size = new System.Drawing.Size(39, 13);
            this.Label.TabIndex = 0;
            this.Label.Text = "Label1";
            this.Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.Label.SizeChanged += new System.EventHandler(this.Ctrls_SizeChanged);
            this.Label.Click += new System.EventHandler(this.Label_Click);
            // 
            // EditTB
            // 
            this.EditTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.EditTB.Location = new System.Drawing.Point(0, 22);
            this.EditTB.Margin = new System.Windows.Forms.Padding(0);
            this.EditTB.Name = "EditTB";
            this.EditTB.Size = new System.Drawing.Size(39, 20);
            this.EditTB.TabIndex = 1;
            this.EditTB.Visible = false;
            this.EditTB.SizeChanged += new System.EventHandler(this.Ctrls_SizeChanged);
            this.EditTB.TextChanged += new System.EventHandler(this.EditTB_TextChanged);
            // 
            // EditBtn
            // 
            this.EditBtn.BackgroundImage = Properties.Resources.Edit_Light;
            this.EditBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.EditBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.EditBtn.DisabledImage = Properties.Resources.Edit_Light;
            this.EditBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.EditBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.EditBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.EditBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.EditBtn.HoverImage = Properties.Resources.Edit;
            this.EditBtn.Location = new System.Drawing.Point(39, 0);
            this.EditBtn.Margin = new System.Windows.Forms.Padding(0);
            this.EditBtn.Name = "EditBtn";
            this.TableLayoutPanel1.SetRowSpan(this.EditBtn, 2);
            this.EditBtn.Size = new System.Drawing.Size(20, 20);
            this.EditBtn.StandardImage = Properties.Resources.Edit_Light;
            this.EditBtn.SyncFlatAppearanceBackColors = true;
            this.EditBtn.TabIndex = 2;
            this.EditBtn.UseVisualStyleBackColor = true;
            this.EditBtn.SizeChanged += new System.EventHandler(this.Ctrls_SizeChanged);
            this.EditBtn.Click += new System.EventHandler(this.EditBtn_Click);

            // LabelEditable
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            AutoSize = true;
            AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            Controls.Add(TableLayoutPanel1);
            Name = "LabelEditable";
            Size = new System.Drawing.Size(59, 42);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }


        #region Controls
        internal TableLayoutPanel TableLayoutPanel1;
        internal Label Label;
        internal TextBox EditTB;
        private HoverButton EditBtn;
        #endregion
        #endregion
    }
}
