/*
 * Provides the editor for a view's query: a multiline text box bound to SelectQuery under a
 * caption label, with F1 opening a help page.
 */
using System.ComponentModel;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraPostgreSQLDataSource
{
    public class PostgreSQLDataViewControl : UserControl
    {
        private PostgreSQLDataView _View;

        //Réguired by designer - Do not delete
        private IContainer components = null;

        internal TextBoxCue SelectQueryTB;
        private Label label1;

        public PostgreSQLDataViewControl(PostgreSQLDataView view)
        {
            InitializeComponent();
            BindView(view);
        }

        private void BindView(PostgreSQLDataView view)
        {
            this._View = view;

            // SelectQueryTB
            this.SelectQueryTB.Text = this._View.SelectQuery;
            // With OnPropertyChanged mode, each keystroke is written back to SelectQuery
            // immediately rather than when focus leaves the box.
            SelectQueryTB.Bind("Text", _View, "SelectQuery", DataSourceUpdateMode.OnPropertyChanged);
        }

        private void Me_HelpRequested(object sender, HelpEventArgs hlpevent)
        {
            // The page name is passed to HelpMap exactly as spelled.
            HelpMap.HelpMe(this, "PosgreSQL.html");
        }

        //Clear resources used
        protected override void Dispose(bool disposing)
        {
            // Frees any designer-created components before the base control disposes its child
            // controls.
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        //REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
        //Il peut être modifié en utilisant le Concepteur Windows Form.  
        //Ne pas le modifier en utilisant l'éditeur de code.
        private void InitializeComponent()
        {
            SelectQueryTB = new TextBoxCue();
            label1 = new Label();
            SuspendLayout();

            SelectQueryTB.AcceptsReturn = true;
            SelectQueryTB.AcceptsTab = true;
            SelectQueryTB.Dock = DockStyle.Fill;
            SelectQueryTB.Font = new System.Drawing.Font("Consolas", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            SelectQueryTB.HideSelection = false;
            SelectQueryTB.Location = new System.Drawing.Point(0, 21);
            SelectQueryTB.Multiline = true;
            SelectQueryTB.Name = "SelectQueryTB";
            SelectQueryTB.PlaceHolder = "SELECT * FROM [Table Name]";
            SelectQueryTB.PlaceHolderOnFocus = false;
            SelectQueryTB.ScrollBars = ScrollBars.Both;
            SelectQueryTB.Size = new System.Drawing.Size(300, 230);
            SelectQueryTB.TabIndex = 2;
            
            label1.AutoSize = true;
            label1.Dock = DockStyle.Top;
            label1.Location = new System.Drawing.Point(0, 0);
            label1.Name = "label1";
            label1.Padding = new Padding(0, 3, 0, 5);
            label1.Size = new System.Drawing.Size(176, 21);
            label1.TabIndex = 3;
            label1.Text = "SQL Query to Run on the Database";
            
            AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(SelectQueryTB);
            Controls.Add(label1);
            Name = "PostgreSQLDataViewControl";
            Size = new System.Drawing.Size(300, 251);
            HelpRequested += new HelpEventHandler(Me_HelpRequested);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
