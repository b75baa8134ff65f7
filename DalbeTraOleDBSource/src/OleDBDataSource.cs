/*
 * Provides an OLE DB data source whose views fill tables by running a select query. The source
 * stores a connection string and each view stores a query. Each view reads its parent's connection
 * string at refresh time. Each object writes its one setting as an attribute on the XML element
 * built by its base class, and reads it back after the base has loaded. The configuration control
 * binds a text box to the source's connection string, and each IsConfigured is simply a non-empty
 * check on that object's own string.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Xml;
using System.Windows.Forms;
using System.Data.OleDb;
using ColumnStyle = System.Windows.Forms.ColumnStyle;

namespace DalbeTraOleDBSource {
	[SensDataSource("OLE DB", ToolTip = "Data connections using OLEDB drivers.", 
				    EmbeddedIcon = "OleDBIcon.png",
					EmbeddedSmallIcon = "OleDBIconSmall.png",
					Categories = new DataSourceCategory[] {
						DataSourceCategory.Local,
						DataSourceCategory.ADO})]
	public class OleDBDataSource : SensDataSource, IUserConfigurable {
		// This is both the XML attribute name and the property name passed to SetProperty, so
		// change notices say "ConnectionString", which is the name the control binds to.
		public const string XML_OLEDS_CON_STRING = "ConnectionString";

		// It starts empty, so a new source reports IsConfigured as false until a string is set or
		// loaded.
		private string _ConnectionString = "";

		public OleDBDataSource() : base() {
			// The entropy is assigned per instance, right after the base constructor runs.
			this.SetEntropy();
		}

		private void SetEntropy() {
			base.EncryptionEntropy = new byte[] { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };
		}


        ///SOURCE BASE STUFF

        public string ConnectionString {
			get { return _ConnectionString; }
			// Unlike the view's query, this setter raises no separate IsConfigured notice.
			set { SetProperty(ref _ConnectionString, value, XML_OLEDS_CON_STRING); }
		}

		public override string Info {
			get { return ""; }
		}

		// Each call makes a new view with this source as its parent, so several views can share
		// one connection string.
		public override SensDataView NewView() {
			return new OleDBDataView(this);
		}

        // This only checks that the string is non-empty. It does not test whether a connection can
        // be opened.
        public bool IsConfigured => !string.IsNullOrEmpty(ConnectionString);

        public UserControl GetConfigurationControl()
        {
            return new OleDBDataSourceControl(this);
        }

        // The base element is built first and the attribute is added to it. An empty connection
        // string is still written, as an empty attribute.
        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName) {
			XmlElement result = base.GetXmlNamedElement(xmlDoc, rootName);

			result.SetAttribute(XML_OLEDS_CON_STRING, this.ConnectionString);

			return result;
		}

		protected override void LoadXmlElementData(XmlElement Elt) {
			base.LoadXmlElementData(Elt);
			// Attributes not named here are skipped. A missing attribute leaves the connection
			// string unchanged. It is set through the property so change notices fire.
			foreach (XmlAttribute att in Elt.Attributes) {
				switch (att.Name) {
					case XML_OLEDS_CON_STRING:
						this.ConnectionString = att.Value;
						break;
				}
			}
		}
	}

	public class OleDBDataView : SensDataView, IUserConfigurable {
		public const string XML_OLEDV_SELECT_QUERY = "SelectQuery";

		private string _SelectQuery = "";

		public OleDBDataView() : base() { }
		public OleDBDataView(OleDBDataSource parent) : base(parent) { }

		/// VIEW STUFF

		public override string  Info => "";


		/// <summary>
		/// The setter goes through SetParent, so any parent bookkeeping in the base class still
		/// runs.
		/// </summary>
		public OleDBDataSource  ParentSource {
			// The cast throws if the parent is set but is not an OleDBDataSource.
			get { return (OleDBDataSource)this.Parent; }
			set { this.SetParent(value); }
		}

		public string SelectQuery {
			get { return _SelectQuery; }
			set {
				// SetProperty's result gates this, so an IsConfigured notice is raised only when
				// the query changes. IsConfigured is derived from the query.
				if (SetProperty(ref _SelectQuery, value, XML_OLEDV_SELECT_QUERY)) {
					OnPropertyChanged("IsConfigured");
				}
			}
		}

		/// <summary>
		/// The connection string is read from the parent on every refresh, so an edit to the source
		/// applies to the next refresh of every view. Fill adds the query's rows to the given
		/// table, and the table is not emptied here.
		/// </summary>
		protected override void RefreshData(System.Data.DataTable table) {
			using (OleDbConnection conn = new OleDbConnection(this.ParentSource.ConnectionString))
			using (OleDbDataAdapter adapter = new OleDbDataAdapter(this.SelectQuery, conn)) {
				// Fill opens the closed connection and closes it again. Both usings dispose even
				// when Fill throws, and the exception passes to the caller.
				adapter.Fill(table);
			}
		}

        /// <summary>
        /// This reads only the view's own query, so a view can report configured while its parent
        /// source does not.
        /// </summary>
        public bool IsConfigured => !string.IsNullOrEmpty(_SelectQuery);

        public UserControl GetConfigurationControl()
        {
            return new OleDBDataViewControl(this);
        }

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName) {
			XmlElement result = base.GetXmlNamedElement(xmlDoc, rootName);

			result.SetAttribute(XML_OLEDV_SELECT_QUERY, this.SelectQuery);

			return result;
		}

		protected override void LoadXmlElementData(XmlElement Elt) {
			base.LoadXmlElementData(Elt);
			// Same rule as the source: unknown attributes are skipped, and a missing query leaves
			// the current value in place.
			foreach (XmlAttribute att in Elt.Attributes) {
				switch (att.Name) {
					case XML_OLEDV_SELECT_QUERY:
						this.SelectQuery = att.Value;
						break;
				}
			}
		}

		
	}

	/// <summary>
	/// Lets the user edit a source's connection string. Each edit is written straight to the source
	/// through data binding.
	/// </summary>
	public class OleDBDataSourceControl : UserControl {
		private OleDBDataSource _Source;

        private TableLayoutPanel tableLayoutPanel1;
        private Label label1;
        private TextBoxCue ConnectionStringTB;
        private LinkLabel ConnectionStringExamplesLLbl;
        /// <summary>
        /// This is opened by the Examples link and also shown in the error message when it cannot
        /// be opened.
        /// </summary>
        private string CON_STR_SAMPLES = "https://www.connectionstrings.com/net-framework-data-provider-for-ole-db/";
        private IContainer components = null;

        public OleDBDataSourceControl(OleDBDataSource source)
        {
            InitializeComponent();
            BindSource(source);
        }

        /// <summary>
        /// The binding needs the control's text box, so it is set up only after InitializeComponent
        /// has created it.
        /// </summary>
        private void BindSource(OleDBDataSource source)
        {
            _Source = source;

            // This is a two-way binding that updates on each property change, so every keystroke
            // writes ConnectionString and raises its change notice.
            GuiUtils.Bind(ConnectionStringTB, "Text",
                            _Source, "ConnectionString",
                            DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

        }

        private void ConnectionStringExamplesLLbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                System.Diagnostics.Process.Start(CON_STR_SAMPLES);
            }
            catch (Exception ex)
            {
                // The address is shown so the user can open it by hand when no handler starts it.
                MessageBox.Show(String.Format("The example resource cannot be started, you can try manually at {0}.", CON_STR_SAMPLES) + "\r\n" + ex.Message,
                                "DalbeTra Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error);
            }
        }

        // Help request event
        private void Me_HelpRequested(object sender, HelpEventArgs hlpevent)
        {
            HelpMap.HelpMe(this, "OleDB.html");
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The label and the Examples link share the top row. The multiline text box spans both
        /// columns of the second row, which takes the rest of the height. Its placeholder text is
        /// read from the control's resources.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(OleDBDataSourceControl));
            this.tableLayoutPanel1 = new TableLayoutPanel();
            this.label1 = new Label();
            this.ConnectionStringTB = new TextBoxCue();
            this.ConnectionStringExamplesLLbl = new LinkLabel();
            this.tableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            this.tableLayoutPanel1.Controls.Add(this.label1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.ConnectionStringTB, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.ConnectionStringExamplesLLbl, 1, 0);
            this.tableLayoutPanel1.Dock = DockStyle.Fill;
            this.tableLayoutPanel1.Location = new Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50F));
            this.tableLayoutPanel1.Size = new Size(394, 228);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new Point(3, 5);
            this.label1.Margin = new Padding(3, 5, 3, 2);
            this.label1.Name = "label1";
            this.label1.Size = new Size(91, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Connection String";
            // 
            // ConnectionStringTB
            // 
            this.ConnectionStringTB.AcceptsReturn = true;
            this.ConnectionStringTB.AcceptsTab = true;
            this.tableLayoutPanel1.SetColumnSpan(this.ConnectionStringTB, 2);
            this.ConnectionStringTB.Dock = DockStyle.Fill;
            this.ConnectionStringTB.Font = new Font("Consolas", 8.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.ConnectionStringTB.Location = new Point(3, 23);
            this.ConnectionStringTB.Multiline = true;
            this.ConnectionStringTB.Name = "ConnectionStringTB";
            this.ConnectionStringTB.PlaceHolder = resources.GetString("ConnectionStringTB.PlaceHolder");
            this.ConnectionStringTB.PlaceHolderOnFocus = false;
            this.ConnectionStringTB.ScrollBars = ScrollBars.Both;
            this.ConnectionStringTB.Size = new Size(388, 202);
            this.ConnectionStringTB.TabIndex = 1;
            // 
            // ConnectionStringExamplesLLbl
            // 
            this.ConnectionStringExamplesLLbl.AutoSize = true;
            this.ConnectionStringExamplesLLbl.Location = new Point(339, 5);
            this.ConnectionStringExamplesLLbl.Margin = new Padding(3, 5, 3, 2);
            this.ConnectionStringExamplesLLbl.Name = "ConnectionStringExamplesLLbl";
            this.ConnectionStringExamplesLLbl.Size = new Size(52, 13);
            this.ConnectionStringExamplesLLbl.TabIndex = 2;
            this.ConnectionStringExamplesLLbl.TabStop = true;
            this.ConnectionStringExamplesLLbl.Text = "Examples";
            this.ConnectionStringExamplesLLbl.LinkClicked += new LinkLabelLinkClickedEventHandler(this.ConnectionStringExamplesLLbl_LinkClicked);
            // 
            // OleDBDataSourceControl
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "OleDBDataSourceControl";
            this.Size = new Size(394, 228);
            this.HelpRequested += new HelpEventHandler(this.Me_HelpRequested);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
