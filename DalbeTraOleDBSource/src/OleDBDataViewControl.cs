/*
 * An editor for an OLE DB view's query: a multiline text box bound both ways to the view's
 * SelectQuery, with a caption above it. Pressing F1 opens the OLE DB configuration help.
 */
using System.ComponentModel;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraOleDBSource
{
    /// <summary>
    /// Editor for the query that an OLE DB view runs on its source's connection.
    /// </summary>
    public class OleDBDataViewControl : UserControl
    {
        private OleDBDataView _View;

        private IContainer components = null;

        internal TextBoxCue SelectQueryTB;
        private Label label1;

        public OleDBDataViewControl(OleDBDataView view)
        {
            InitializeComponent();
            BindView(view);
        }

        private void BindView(OleDBDataView view)
        {
            _View = view;
            SelectQueryTB.Text = _View.SelectQuery;
            GuiUtils.Bind(SelectQueryTB, "Text", _View, "SelectQuery",
                          DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
        }

        private void Me_HelpRequested(object sender, HelpEventArgs hlpevent)
        {
            // Uses the same help page as the data source panel.
            HelpMap.HelpMe(this, HelpMap.HLP_CONFIG_SOURCE_OLEDB);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// AcceptsReturn and AcceptsTab let Enter and Tab type into the query instead of moving
        /// focus. The label is added last so it docks first at the top, and the Fill-docked box
        /// takes the space left below it.
        /// </summary>
        private void InitializeComponent()
        {
            SelectQueryTB = new TextBoxCue();
            label1 = new Label();
            SuspendLayout();

            SelectQueryTB.AcceptsReturn = true;
            SelectQueryTB.AcceptsTab = true;
            SelectQueryTB.Dock = DockStyle.Fill;
            SelectQueryTB.Font = new System.Drawing.Font("Consolas", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            SelectQueryTB.Multiline = true;
            SelectQueryTB.Name = "SelectQueryTB";
            SelectQueryTB.PlaceHolder = "SELECT * FROM [Table Name]";
            SelectQueryTB.PlaceHolderOnFocus = false;
            SelectQueryTB.ScrollBars = ScrollBars.Both;
            SelectQueryTB.TabIndex = 1;

            label1.AutoSize = true;
            label1.Dock = DockStyle.Top;
            label1.Name = "label1";
            label1.Padding = new Padding(0, 3, 0, 5);
            label1.TabIndex = 0;
            label1.Text = "Query to Run on the Connection";

            AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(SelectQueryTB);
            Controls.Add(label1);
            Name = "OleDBDataViewControl";
            Size = new System.Drawing.Size(300, 251);
            HelpRequested += new HelpEventHandler(Me_HelpRequested);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
