/*
 * A one-row panel for an OData view: a label and a text box whose Text is bound both ways to the
 * view's ServiceUrl. Each keystroke updates the view, and a change made on the view updates the
 * box.
 */
using System.Drawing;
using System.Windows.Forms;

namespace DalbeTraODataSource
{
    /// <summary>
    /// Configuration of an OData view: the address of the feed to read, which may hold parameters.
    /// </summary>
    public class ODataDataViewControl : UserControl
    {
        private ODataDataView _View;

        private TableLayoutPanel tableLayoutPanel1;
        private Label ServiceUrlLbl;
        private TextBox ServiceUrlTB;

        public ODataDataViewControl(ODataDataView view)
        {
            InitializeComponent();
            BindView(view);
        }

        private void BindView(ODataDataView view)
        {
            _View = view;
            DalbeTra.Api.GuiUtils.Bind(ServiceUrlTB, "Text", _View, "ServiceUrl",
                            DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
        }

        private void InitializeComponent()
        {
            this.tableLayoutPanel1 = new TableLayoutPanel();
            this.ServiceUrlLbl = new Label();
            this.ServiceUrlTB = new TextBox();
            this.tableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.ServiceUrlLbl, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.ServiceUrlTB, 1, 0);
            this.tableLayoutPanel1.Dock = DockStyle.Fill;
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle());
            this.tableLayoutPanel1.Size = new Size(394, 30);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // ServiceUrlLbl
            // 
            this.ServiceUrlLbl.AutoSize = true;
            this.ServiceUrlLbl.Margin = new Padding(3, 6, 3, 2);
            this.ServiceUrlLbl.Name = "ServiceUrlLbl";
            this.ServiceUrlLbl.TabIndex = 0;
            this.ServiceUrlLbl.Text = "Service URL";
            // 
            // ServiceUrlTB
            // 
            this.ServiceUrlTB.Dock = DockStyle.Fill;
            this.ServiceUrlTB.Name = "ServiceUrlTB";
            this.ServiceUrlTB.TabIndex = 1;
            // 
            // ODataDataViewControl
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "ODataDataViewControl";
            this.Size = new Size(394, 30);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
