/*
 * A WinForms panel for editing a BoardHtmlElement. The constructor builds the child controls, then
 * BindElement links the text box, the mode combo and the check boxes to the element's properties,
 * and hands the same element to the column and layout sub-editors. Picking a display mode shows or
 * hides panels so that only the editors relevant to that mode are visible. The two link handlers
 * write generated HTML, or HTML edited in a dialog, back into the element's StaticHtml.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DalbeTra.BoardElements
{
    public class HtmlElementEditor : UserControl
    {
        BoardHtmlElement _Element;

        System.Windows.Forms.Label HtmlLbl;
        System.Windows.Forms.TextBox StaticTextTB;
        ColumnElementEditor ColumnEditor;
        System.Windows.Forms.ComboBox DisplayModeCB;
        System.Windows.Forms.Label label2;
        System.Windows.Forms.CheckBox IsDocumentCBx;
        System.Windows.Forms.TableLayoutPanel ModeTLyt;
        System.Windows.Forms.Panel StaticPnl;
        internal System.Windows.Forms.TableLayoutPanel InjectTagsPnl;
        internal System.Windows.Forms.Panel Panel3;
        internal System.Windows.Forms.PictureBox PictureBox2;
        internal System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel2;
        internal System.Windows.Forms.Label Label4;
        private System.Windows.Forms.Panel SpacingPnl;
        TableElementEditor LayoutEditor;
        System.Windows.Forms.LinkLabel InjectionPatternsLlbl;
        System.Windows.Forms.LinkLabel DefaultTemplateLlbl;
        private System.Windows.Forms.LinkLabel HtmlEditorLlbl;
        internal System.Windows.Forms.Label label1;
        private System.Windows.Forms.CheckBox FilteredWhenEmptyCBx;
        private System.ComponentModel.IContainer components = null;

        public HtmlElementEditor(BoardHtmlElement Element)
        {
            InitializeComponent();
            BindElement(Element);
        }

        void BindElement(BoardHtmlElement Element)
        {
            // Rebinding the same element returns early, so its bindings are not torn down and
            // rebuilt. On a first call with null, _Element is already null, so this returns before
            // the sub-editors are touched.
            if (object.Equals(_Element, Element)) return;

            // Old bindings are cleared before the switch, so these controls stop writing to the
            // previous element.
            this.StaticTextTB.DataBindings.Clear();
            this.DisplayModeCB.DataBindings.Clear();
            this.IsDocumentCBx.DataBindings.Clear();

            _Element = Element;
            // The sub-editors receive the element even when it is null, before the null check
            // below.
            ColumnEditor.BindElement(Element);
            LayoutEditor.BindElement(Element);
            if (_Element == null) return;

            this.StaticTextTB.Bind("Text", _Element, "StaticHtml", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            // The enum values are loaded as the combo items before SelectedItem is bound, so the
            // element's DisplayMode has a matching item to select.
            this.DisplayModeCB.DataSource = Enum.GetValues(typeof(HtmlElementViewerMode));
            this.DisplayModeCB.Bind("SelectedItem", _Element, "DisplayMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            this.IsDocumentCBx.Bind("Checked", _Element, "IsDocumentColumn", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            this.FilteredWhenEmptyCBx.Bind("Checked", _Element, "UseFilteredWhenNoSelection", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
        }

        private void DisplayModeCB_SelectedIndexChanged(object sender, EventArgs e)
        {
            var mode = (HtmlElementViewerMode)DisplayModeCB.SelectedItem;

            // Each mode sets every panel's visibility. SingleColumn leaves HtmlLbl's text as the
            // last mode set it. A value not listed here leaves the layout unchanged.
            switch (mode)
            {
                case HtmlElementViewerMode.Static:
                    StaticPnl.Visible = true;
                    InjectTagsPnl.Visible = false;
                    SpacingPnl.Visible = false;
                    HtmlLbl.Text = "Static Text/Html, Filepath or Web Resource";
                    IsDocumentCBx.Visible = true;
                    ColumnEditor.Visible = false;
                    LayoutEditor.Visible = false;
                    break;
                case HtmlElementViewerMode.SingleColumn:
                    StaticPnl.Visible = false;
                    InjectTagsPnl.Visible = false;
                    SpacingPnl.Visible = false;
                    IsDocumentCBx.Visible = true;
                    ColumnEditor.Visible = true;
                    LayoutEditor.Visible = false;
                    break;
                case HtmlElementViewerMode.MultipleColumns:
                    StaticPnl.Visible = true;
                    HtmlLbl.Text = "Template";
                    InjectTagsPnl.Visible = true;
                    SpacingPnl.Visible = true;
                    IsDocumentCBx.Visible = false;
                    ColumnEditor.Visible = false;
                    LayoutEditor.Visible = true;
                    break;
            }
        }

        private void PictureBox2_Click(object sender, EventArgs e)
        {
            // The hint panel stays hidden until the mode switches to MultipleColumns again, which
            // makes it visible.
            InjectTagsPnl.Hide();
        }

        private void InjectionPatternsLlbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            HelpMap.HelpMe(this, "HtmlTextElement.html");
        }

        private void DefaultTemplateLlbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Throwing here sends the no-view case to the catch block, which reports it in a
                // message box.
                if (_Element?.View == null)
                    throw new Exception("No view selected.");

                var names = _Element.View.ColumnsNames();
                string wireframe = Properties.Resources.HtmlTemplate_InjectionWireframe;
                string template = Properties.Resources.HtmlTemplate_InjectionTemplate;
                // Each column name fills {0} of the per-column template, and the results are
                // joined with CRLF. For columns A and B this gives the template with A, a line
                // break, then the template with B. The joined text then fills {0} of the
                // wireframe.
                string inject = string.Join("\r\n", names.Select(c => string.Format(template, c)));
                string html = string.Format(wireframe, inject);

                // Replaces any existing StaticHtml with the generated page.
                _Element.StaticHtml = html;
            }
            catch (Exception ex)
            {
                MessageBox.Show("Default template could not be generated: " + ex.Message,
                                "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void HtmlEditorLlbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                if (_Element == null) return;

                // The dialog edits this TextResource in place. IsDocumentColumn true starts it as
                // a Document, and false starts it as a WebResource.
                var resource = new TextResource(_Element.StaticHtml) { ResourceType = _Element.IsDocumentColumn ? TextResourceType.Document : TextResourceType.WebResource };
                using (HtmlTextEditorUF uf = new HtmlTextEditorUF(resource, _Element.View, null))
                {
                    // Changes are copied back only on OK, so cancelling leaves the element
                    // untouched.
                    if (uf.ShowDialog() == DialogResult.OK)
                    {
                        _Element.StaticHtml = resource.Text;
                        // Any resource type other than WebResource sets IsDocumentColumn to true.
                        _Element.IsDocumentColumn = resource.ResourceType != TextResourceType.WebResource;
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Help configuration error: " + ex.Message,
                                "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        protected override void Dispose(bool disposing)
        {
            // Only the designer component container is disposed here. The child controls are
            // disposed through the base class.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.HtmlLbl = new System.Windows.Forms.Label();
            this.StaticTextTB = new System.Windows.Forms.TextBox();
            this.DisplayModeCB = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.IsDocumentCBx = new System.Windows.Forms.CheckBox();
            this.ModeTLyt = new System.Windows.Forms.TableLayoutPanel();
            this.StaticPnl = new System.Windows.Forms.Panel();
            this.HtmlEditorLlbl = new System.Windows.Forms.LinkLabel();
            this.SpacingPnl = new System.Windows.Forms.Panel();
            this.InjectTagsPnl = new System.Windows.Forms.TableLayoutPanel();
            this.Panel3 = new System.Windows.Forms.Panel();
            this.PictureBox2 = new System.Windows.Forms.PictureBox();
            this.FlowLayoutPanel2 = new System.Windows.Forms.FlowLayoutPanel();
            this.Label4 = new System.Windows.Forms.Label();
            this.DefaultTemplateLlbl = new System.Windows.Forms.LinkLabel();
            this.label1 = new System.Windows.Forms.Label();
            this.InjectionPatternsLlbl = new System.Windows.Forms.LinkLabel();
            this.LayoutEditor = new DalbeTra.BoardElements.TableElementEditor();
            this.ColumnEditor = new DalbeTra.BoardElements.ColumnElementEditor();
            this.FilteredWhenEmptyCBx = new System.Windows.Forms.CheckBox();
            this.ModeTLyt.SuspendLayout();
            this.StaticPnl.SuspendLayout();
            this.InjectTagsPnl.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox2)).BeginInit();
            this.FlowLayoutPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // HtmlLbl
            // 
            this.HtmlLbl.AutoSize = true;
            this.HtmlLbl.Dock = System.Windows.Forms.DockStyle.Top;
            this.HtmlLbl.Location = new System.Drawing.Point(0, 0);
            this.HtmlLbl.Name = "HtmlLbl";
            this.HtmlLbl.Padding = new System.Windows.Forms.Padding(0, 15, 0, 3);
            this.HtmlLbl.Size = new System.Drawing.Size(214, 31);
            this.HtmlLbl.TabIndex = 2;
            this.HtmlLbl.Text = "Static Text/Html, Filepath or" +
    " Web Resource";
            // 
            // StaticTextTB
            // 
            this.StaticTextTB.AcceptsReturn = true;
            this.StaticTextTB.AcceptsTab = true;
            this.StaticTextTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.StaticTextTB.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.StaticTextTB.Location = new System.Drawing.Point(0, 31);
            this.StaticTextTB.Multiline = true;
            this.StaticTextTB.Name = "StaticTextTB";
            this.StaticTextTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.StaticTextTB.Size = new System.Drawing.Size(220, 134);
            this.StaticTextTB.TabIndex = 3;
            // 
            // DisplayModeCB
            // 
            this.DisplayModeCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.DisplayModeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DisplayModeCB.FormattingEnabled = true;
            this.DisplayModeCB.Location = new System.Drawing.Point(40, 3);
            this.DisplayModeCB.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
            this.DisplayModeCB.Name = "DisplayModeCB";
            this.DisplayModeCB.Size = new System.Drawing.Size(180, 21);
            this.DisplayModeCB.TabIndex = 5;
            this.DisplayModeCB.SelectedIndexChanged += new System.EventHandler(this.DisplayModeCB_SelectedIndexChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(34, 27);
            this.label2.TabIndex = 6;
            this.label2.Text = "Mode";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // IsDocumentCBx
            // 
            this.IsDocumentCBx.AutoSize = true;
            this.IsDocumentCBx.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.IsDocumentCBx.Location = new System.Drawing.Point(0, 533);
            this.IsDocumentCBx.Name = "IsDocumentCBx";
            this.IsDocumentCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.IsDocumentCBx.Size = new System.Drawing.Size(220, 27);
            this.IsDocumentCBx.TabIndex = 7;
            this.IsDocumentCBx.Text = "Display as Web Resource / Documen" +
    "t";
            this.IsDocumentCBx.UseVisualStyleBackColor = true;
            // 
            // ModeTLyt
            // 
            this.ModeTLyt.AutoSize = true;
            this.ModeTLyt.ColumnCount = 2;
            this.ModeTLyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ModeTLyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.ModeTLyt.Controls.Add(this.label2, 0, 0);
            this.ModeTLyt.Controls.Add(this.DisplayModeCB, 1, 0);
            this.ModeTLyt.Dock = System.Windows.Forms.DockStyle.Top;
            this.ModeTLyt.Location = new System.Drawing.Point(0, 0);
            this.ModeTLyt.Margin = new System.Windows.Forms.Padding(0);
            this.ModeTLyt.Name = "ModeTLyt";
            this.ModeTLyt.RowCount = 1;
            this.ModeTLyt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.ModeTLyt.Size = new System.Drawing.Size(220, 27);
            this.ModeTLyt.TabIndex = 8;
            // 
            // StaticPnl
            // 
            this.StaticPnl.AutoSize = true;
            this.StaticPnl.Controls.Add(this.StaticTextTB);
            this.StaticPnl.Controls.Add(this.HtmlEditorLlbl);
            this.StaticPnl.Controls.Add(this.HtmlLbl);
            this.StaticPnl.Controls.Add(this.SpacingPnl);
            this.StaticPnl.Controls.Add(this.InjectTagsPnl);
            this.StaticPnl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.StaticPnl.Location = new System.Drawing.Point(0, 283);
            this.StaticPnl.MinimumSize = new System.Drawing.Size(0, 250);
            this.StaticPnl.Name = "StaticPnl";
            this.StaticPnl.Size = new System.Drawing.Size(220, 250);
            this.StaticPnl.TabIndex = 9;
            // 
            // HtmlEditorLlbl
            // 
            this.HtmlEditorLlbl.AutoSize = true;
            this.HtmlEditorLlbl.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.HtmlEditorLlbl.LinkColor = System.Drawing.Color.Teal;
            this.HtmlEditorLlbl.Location = new System.Drawing.Point(0, 165);
            this.HtmlEditorLlbl.Name = "HtmlEditorLlbl";
            this.HtmlEditorLlbl.Size = new System.Drawing.Size(98, 13);
            this.HtmlEditorLlbl.TabIndex = 22;
            this.HtmlEditorLlbl.TabStop = true;
            this.HtmlEditorLlbl.Text = "Open in Html Editor";
            this.HtmlEditorLlbl.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.HtmlEditorLlbl_LinkClicked);
            // 
            // SpacingPnl
            // 
            this.SpacingPnl.AutoSize = true;
            this.SpacingPnl.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.SpacingPnl.Location = new System.Drawing.Point(0, 178);
            this.SpacingPnl.Name = "SpacingPnl";
            this.SpacingPnl.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.SpacingPnl.Size = new System.Drawing.Size(220, 10);
            this.SpacingPnl.TabIndex = 21;
            // 
            // InjectTagsPnl
            // 
            this.InjectTagsPnl.AutoSize = true;
            this.InjectTagsPnl.BackColor = System.Drawing.Color.AliceBlue;
            this.InjectTagsPnl.ColumnCount = 3;
            this.InjectTagsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4F));
            this.InjectTagsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.InjectTagsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.InjectTagsPnl.Controls.Add(this.Panel3, 0, 0);
            this.InjectTagsPnl.Controls.Add(this.PictureBox2, 1, 0);
            this.InjectTagsPnl.Controls.Add(this.FlowLayoutPanel2, 2, 0);
            this.InjectTagsPnl.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.InjectTagsPnl.Location = new System.Drawing.Point(0, 188);
            this.InjectTagsPnl.Margin = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.InjectTagsPnl.Name = "InjectTagsPnl";
            this.InjectTagsPnl.RowCount = 1;
            this.InjectTagsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.InjectTagsPnl.Size = new System.Drawing.Size(220, 62);
            this.InjectTagsPnl.TabIndex = 20;
            // 
            // Panel3
            // 
            this.Panel3.AutoSize = true;
            this.Panel3.BackColor = System.Drawing.Color.Teal;
            this.Panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel3.Location = new System.Drawing.Point(0, 0);
            this.Panel3.Margin = new System.Windows.Forms.Padding(0);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(4, 62);
            this.Panel3.TabIndex = 33;
            // 
            // PictureBox2
            // 
            this.PictureBox2.Image = global::DalbeTra.BoardElements.Properties.Resources.Information;
            this.PictureBox2.Location = new System.Drawing.Point(7, 3);
            this.PictureBox2.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
            this.PictureBox2.Name = "PictureBox2";
            this.PictureBox2.Size = new System.Drawing.Size(16, 16);
            this.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.PictureBox2.TabIndex = 31;
            this.PictureBox2.TabStop = false;
            this.PictureBox2.Click += new System.EventHandler(this.PictureBox2_Click);
            // 
            // FlowLayoutPanel2
            // 
            this.FlowLayoutPanel2.AutoSize = true;
            this.FlowLayoutPanel2.Controls.Add(this.Label4);
            this.FlowLayoutPanel2.Controls.Add(this.DefaultTemplateLlbl);
            this.FlowLayoutPanel2.Controls.Add(this.label1);
            this.FlowLayoutPanel2.Controls.Add(this.InjectionPatternsLlbl);
            this.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.FlowLayoutPanel2.Location = new System.Drawing.Point(23, 0);
            this.FlowLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
            this.FlowLayoutPanel2.Name = "FlowLayoutPanel2";
            this.FlowLayoutPanel2.Padding = new System.Windows.Forms.Padding(0, 5, 5, 5);
            this.FlowLayoutPanel2.Size = new System.Drawing.Size(197, 62);
            this.FlowLayoutPanel2.TabIndex = 10;
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.FlowLayoutPanel2.SetFlowBreak(this.Label4, true);
            this.Label4.Location = new System.Drawing.Point(0, 5);
            this.Label4.Margin = new System.Windows.Forms.Padding(0);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(180, 26);
            this.Label4.TabIndex = 9;
            this.Label4.Text = "Inject the selected row value in your template using {ColumnName}.";
            // 
            // DefaultTemplateLlbl
            // 
            this.DefaultTemplateLlbl.AutoSize = true;
            this.DefaultTemplateLlbl.LinkColor = System.Drawing.Color.Teal;
            this.DefaultTemplateLlbl.Location = new System.Drawing.Point(0, 31);
            this.DefaultTemplateLlbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.DefaultTemplateLlbl.Name = "DefaultTemplateLlbl";
            this.DefaultTemplateLlbl.Size = new System.Drawing.Size(104, 13);
            this.DefaultTemplateLlbl.TabIndex = 11;
            this.DefaultTemplateLlbl.TabStop = true;
            this.DefaultTemplateLlbl.Text = "Use default template";
            this.DefaultTemplateLlbl.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.DefaultTemplateLlbl_LinkClicked);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.FlowLayoutPanel2.SetFlowBreak(this.label1, true);
            this.label1.Location = new System.Drawing.Point(107, 31);
            this.label1.Margin = new System.Windows.Forms.Padding(0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(9, 13);
            this.label1.TabIndex = 12;
            this.label1.Text = "|";
            // 
            // InjectionPatternsLlbl
            // 
            this.InjectionPatternsLlbl.AutoSize = true;
            this.InjectionPatternsLlbl.LinkColor = System.Drawing.Color.Teal;
            this.InjectionPatternsLlbl.Location = new System.Drawing.Point(0, 44);
            this.InjectionPatternsLlbl.Margin = new System.Windows.Forms.Padding(0);
            this.InjectionPatternsLlbl.Name = "InjectionPatternsLlbl";
            this.InjectionPatternsLlbl.Size = new System.Drawing.Size(136, 13);
            this.InjectionPatternsLlbl.TabIndex = 10;
            this.InjectionPatternsLlbl.TabStop = true;
            this.InjectionPatternsLlbl.Text = "See other injection patterns";
            this.InjectionPatternsLlbl.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.InjectionPatternsLlbl_LinkClicked);
            // 
            // LayoutEditor
            // 
            this.LayoutEditor.AutoSize = true;
            this.LayoutEditor.Dock = System.Windows.Forms.DockStyle.Top;
            this.LayoutEditor.Location = new System.Drawing.Point(0, 139);
            this.LayoutEditor.Name = "LayoutEditor";
            this.LayoutEditor.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.LayoutEditor.Size = new System.Drawing.Size(220, 144);
            this.LayoutEditor.TabIndex = 22;
            // 
            // ColumnEditor
            // 
            this.ColumnEditor.AutoSize = true;
            this.ColumnEditor.Dock = System.Windows.Forms.DockStyle.Top;
            this.ColumnEditor.Location = new System.Drawing.Point(0, 27);
            this.ColumnEditor.Name = "ColumnEditor";
            this.ColumnEditor.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.ColumnEditor.Size = new System.Drawing.Size(220, 112);
            this.ColumnEditor.TabIndex = 4;
            // 
            // FilteredWhenEmptyCBx
            // 
            this.FilteredWhenEmptyCBx.AutoSize = true;
            this.FilteredWhenEmptyCBx.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.FilteredWhenEmptyCBx.Location = new System.Drawing.Point(0, 560);
            this.FilteredWhenEmptyCBx.Name = "FilteredWhenEmptyCBx";
            this.FilteredWhenEmptyCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.FilteredWhenEmptyCBx.Size = new System.Drawing.Size(220, 27);
            this.FilteredWhenEmptyCBx.TabIndex = 23;
            this.FilteredWhenEmptyCBx.Text = "Use Filtered Row when Selection is Empty";
            this.FilteredWhenEmptyCBx.UseVisualStyleBackColor = true;
            // 
            // HtmlElementEditor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.StaticPnl);
            this.Controls.Add(this.LayoutEditor);
            this.Controls.Add(this.ColumnEditor);
            this.Controls.Add(this.ModeTLyt);
            this.Controls.Add(this.IsDocumentCBx);
            this.Controls.Add(this.FilteredWhenEmptyCBx);
            this.MinimumSize = new System.Drawing.Size(220, 0);
            this.Name = "HtmlElementEditor";
            this.Size = new System.Drawing.Size(220, 587);
            this.ModeTLyt.ResumeLayout(false);
            this.ModeTLyt.PerformLayout();
            this.StaticPnl.ResumeLayout(false);
            this.StaticPnl.PerformLayout();
            this.InjectTagsPnl.ResumeLayout(false);
            this.InjectTagsPnl.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox2)).EndInit();
            this.FlowLayoutPanel2.ResumeLayout(false);
            this.FlowLayoutPanel2.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
