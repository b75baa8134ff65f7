 /*
  * Shows on the board canvas which values of one column a view is filtered on, and opens a
  * drop-down to change that filter. BindElement and SetView move event handlers to the current
  * element and its view, so property changes, filter changes and refreshes all lead back to
  * UpdateLabel. A click builds a borderless form around a value tree once, reloads the tree and
  * shows it under the control; when the form loses focus the chosen filter is applied. Errors
  * appear in a side panel whose tooltip carries the message.
  */
 using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DalbeTra.BoardElements
{
    public partial class FilterElementControl : UserControl
    {
        private BoardFilterElement _Element;
        private Form _DropDown;
        private ViewColumnValuesFilterControl _Tree;
        private const int FORM_PADDING = 5;

        private SensDataView _View = null;

        public FilterElementControl(BoardFilterElement Element)
        {
            InitializeComponent();

            BindElement(Element);
        }

        private void BindElement(BoardFilterElement Element)
        {
            // Handlers move only when the element actually changes, so rebinding the same element
            // never subscribes twice; the label is refreshed either way.
            if (!Equals(_Element, Element))
            {
                if (_Element != null) _Element.PropertyChanged -= ElementPropertyChanged;
                _Element = Element;

                SetView(_Element?.View);

                MainLbl.BindStyle(_Element.LabelStyle, false);

                if (_Element != null) _Element.PropertyChanged += ElementPropertyChanged;
            }

            UpdateLabel();
        }

        private void ElementPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(BoardFilterElement.View))
            {
                SetView(_Element.View);
                UpdateLabel();
            }
            else if (e.PropertyName == nameof(BoardFilterElement.ColumnName))
            {
                UpdateLabel();
            }
        }

        private void SetView(SensDataView view)
        {
            // Unsubscribing from the old view first stops a replaced view from still updating this
            // control.
            if (_View != null)
            {
                _View.RowFilterChanged -= View_RowFilterChanged;
                _View.RowFilterError -= View_RowFilterError;
                _View.ViewRefreshed -= View_Refreshed;
            }
            _View = view;
            if (_View != null)
            {
                _View.RowFilterChanged += View_RowFilterChanged;
                _View.RowFilterError += View_RowFilterError;
                _View.ViewRefreshed += View_Refreshed;
            }
        }

        private void View_RowFilterChanged(object sender, RowFilterChangeEventArgs e)
        {
            UpdateLabel();
        }

        private void View_RowFilterError(object sender, RowFilterErrorEventArgs e)
        {
            SetError(e.Exception.Message);
        }

        private void View_Refreshed(object sender, SensDataViewRefreshEventArgs e)
        {
            UpdateLabel();
        }

        private void UpdateLabel()
        {
            try
            {
                // Checks run in order, and each failure disables the button with a placeholder,
                // e.g. a ColumnName of "Price" missing from the view gives <Column 'Price' not
                // found>.
                if (_Element?.View == null)
                {
                    MainLbl.Text = "<No View Selected>";
                    DropDwonBtn.Enabled = false;
                    return;
                }
                if (_Element.ColumnName == null)
                {
                    MainLbl.Text = "<No Column Selected>";
                    DropDwonBtn.Enabled = false;
                    return;
                }
                if (!_Element.View.HasColumn(_Element.ColumnName))
                {
                    MainLbl.Text = $"<Column '{_Element.ColumnName}' not found>";
                    DropDwonBtn.Enabled = false;
                    return;
                }
                
                // With no filter the label reads All; otherwise it lists the column's distinct
                // active values, passing maxCount 2 to ToDescriptionString.
                if (_Element.View.HasFilter())
                {
                    List<string> FilterValues = _Element.View.ColumnDistinctActiveStringValues(_Element.ColumnName);
                    MainLbl.Text = FilterValues.ToDescriptionString(maxCount: 2);
                    DropDwonBtn.Enabled = true;
                }
                else
                {
                    MainLbl.Text = "All";
                    DropDwonBtn.Enabled = true;
                }
                
            }
            catch (Exception Error)
            {
                // Any exception, such as one from the view's column queries, goes to the error
                // panel instead of leaving the event handlers that call this method.
                SetError(Error.Message);
            }
        }

        private void OnLabel_BackColorChanged(object sender, EventArgs e)
        {
            // Keeps the button's colours in step with the label so both read as one surface, with
            // derived shades for hover and press.
            DropDwonBtn.BackColor = MainLbl.BackColor;
            DropDwonBtn.FlatAppearance.BorderColor = MainLbl.BackColor;
            DropDwonBtn.FlatAppearance.MouseOverBackColor = MainLbl.BackColor.Shaded(40);
            DropDwonBtn.FlatAppearance.MouseDownBackColor = MainLbl.BackColor.Shaded(25);
        }

        private void DropDownBtn_Click(object sender, EventArgs e)
        {
            // The label's Click also calls this handler, and the label is never disabled, so the
            // checks from UpdateLabel are repeated here.
            if (_Element?.View == null || !_Element.View.HasColumn(_Element.ColumnName)) return;

            // The form and tree are built on the first open only; the tree is reloaded on each
            // open to reflect the current view.
            if (_DropDown == null)
            {
                _Tree = new ViewColumnValuesFilterControl(true) { Dock = DockStyle.Fill };
                _Tree.SelectionValidated += Tree_SelectionValidated;
                _Tree.SizeChanged += Tree_SizeChanged;


                _DropDown = new Form()
                {
                    FormBorderStyle = FormBorderStyle.None,
                    StartPosition = FormStartPosition.Manual,
                    ShowInTaskbar = false,
                    Height = 250
                };

                _DropDown.Padding = new Padding(FORM_PADDING);
                _DropDown.Controls.Add(_Tree);
                _DropDown.Deactivate += Form_Deactivated;
            }
            _Tree.LoadValuesPreview(_Element.View, _Element.ColumnName, 350);

            _DropDown.Width = this.Width;
            _DropDown.BackColor = this.BackColor;
            // The form is top-level, so the point one pixel below this control is converted to
            // screen coordinates.
            _DropDown.Location = this.PointToScreen(new Point(0, this.Height + 1));

            _DropDown.Show();
            // Activating the form lets its Deactivate event fire when focus moves elsewhere, which
            // is where the filter is applied.
            _DropDown.Activate();
        }

        private void Form_Deactivated(object sender, EventArgs e)
        {
            _DropDown.Hide();
            try
            {
                // A failure while applying the filter is reported with a generic message box, not
                // its own message.
                _Tree.ApplyViewFilter();
            }
            catch           
            {
                MessageBox.Show("Filter failed.", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            
        }

        private void Tree_SelectionValidated(object sender, EventArgs e)
        {
            _DropDown.Hide();
        }

        private void Tree_SizeChanged(object sender, EventArgs e)
        {
            // The extra 10 equals FORM_PADDING on both sides, e.g. a 200x240 tree gives a 210x250
            // form.
            _DropDown.Width = _Tree.Width + 10;
            _DropDown.Height = _Tree.Height + 10;

        }

        #region Errors

        private void SetError(string Message)
        {
            // A null or empty message hides the panel; otherwise the panel is shown and both it
            // and the close button carry the message as tooltip.
            ErrorMessagePnl.Visible = !string.IsNullOrEmpty(Message);

            ErrorTT.SetToolTip(ErrorMessageCloseBtn, Message);
            ErrorTT.SetToolTip(ErrorMessagePnl, Message);

        }

        private void ErrorMessageCloseBtn_Click(object sender, EventArgs e)
        {
            ErrorMessagePnl.Visible = false;
            ErrorTT.SetToolTip(ErrorMessageCloseBtn, "");
            ErrorTT.SetToolTip(ErrorMessagePnl, "");
        }


        #endregion

    }
}
