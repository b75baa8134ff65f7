/*
 * Edits a PostgreSQL data source's server, port, login, password and database. The constructor
 * copies each current value into its field and then binds the field back to the source, so every
 * edit reaches the source as it happens. The password is never shown: a placeholder stands in for
 * a stored one, and the TextChanged handler writes the whole box text to the source. Opening the
 * database drop-down asks the source for the server's database names and then restores the earlier
 * choice.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

using DalbeTra.Api;
using DalbeTra.Api.Gui;
using ColumnStyle = System.Windows.Forms.ColumnStyle;

namespace DalbeTraPostgreSQLDataSource
{
    /// <summary>
    /// Settings panel for a PostgreSQLDataSource. Every bound field writes back to the source on
    /// each change.
    /// </summary>
    public class PostgreSQLDataSourceControl : UserControl
    {
        /// <summary>
        /// The source being edited, set once in the constructor and used by every handler.
        /// </summary>
        private PostgreSQLDataSource _DataSource = null;

        /// <summary>
        /// Shown in the password box in place of a stored password. It reaches the source only if
        /// the user edits the box.
        /// </summary>
        private const String NOT_YOUR_BUSINESS = "JeT'enPoseDes_QuestionsMoi?";

        #region Generated Code

        /// <summary>
        /// These controls are created in InitializeComponent, which must run before the constructor
        /// reads or binds them.
        /// </summary>
        internal TableLayoutPanel TableLayoutPanel1;
        internal Label Label1;
        internal ComboBox DatabaseCB;
        internal TextBox ServerTB;
        internal Label Label2;
        internal TextBox PasswordTB;
        internal TextBox LoginTB;
        internal Label Label3;
        internal Label Label4;
        internal Label label5;
        private NumericUpDown PortNud;
        //Réguired by designer - Do not delete
        private IContainer components = null;

        #endregion

        public PostgreSQLDataSourceControl(PostgreSQLDataSource Source)
        {

            // Cet appel est requis par le Concepteur Windows Form.
            InitializeComponent();

            // Datasource
            this._DataSource = Source;

            // Fill TextBoxes
            ServerTB.Text = this._DataSource.ServerAddress;
            // With OnPropertyChanged, each keystroke sets ServerAddress; server, database and
            // login changes also make the source recheck IsConfigured.
            ServerTB.Bind("Text", _DataSource, "ServerAddress", DataSourceUpdateMode.OnPropertyChanged);

            // Port must lie within 0..65535, the box's range, or assigning Value throws.
            PortNud.Value = _DataSource.Port;
            PortNud.Bind("Value", _DataSource, "Port", DataSourceUpdateMode.OnPropertyChanged);

            DatabaseCB.Text = this._DataSource.Database;
            DatabaseCB.Bind("Text", _DataSource, "Database", DataSourceUpdateMode.OnPropertyChanged);

            LoginTB.Text = this._DataSource.Login;
            LoginTB.Bind("Text", _DataSource, "Login", DataSourceUpdateMode.OnPropertyChanged);

            // Password (Keep in memory but don't let the user see it)
            if (this._DataSource.HasPassword)
                this.PasswordTB.Text = NOT_YOUR_BUSINESS;
            // Hooked only after the placeholder is set, so showing it never overwrites the stored
            // password. After that, any edit replaces the password with the whole box text.
            this.PasswordTB.TextChanged += this.SetPassword;
        }

        private void SetPassword(object sender, EventArgs e)
        {
            // Typing after the placeholder without clearing it first keeps the placeholder
            // characters in the stored password.
            this._DataSource.Password = PasswordTB.Text;
        }

        private void DatabaseCB_DropDown(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;

                // Saved before the list is assigned, because assigning a DataSource can change the
                // combo text and, through the binding, Database.
                String lastSelectedDb = this._DataSource.Database;
                // The source reuses its last list until the server, port, login or password
                // changes, so a reopened drop-down usually does not query the server.
                DatabaseCB.DataSource = this._DataSource.GetDatabasesNames();
                // The earlier choice is restored only when that name is among those read back.
                DatabaseCB.SelectedItem = lastSelectedDb;
            }
            catch (Exception ex)
            {
                // Connection errors are shown to the user instead of escaping the drop-down event.
                MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                // Reset in finally so the wait cursor clears whether the read succeeded or failed.
                this.Cursor = Cursors.Default;
            }
        }

        private void Me_HelpRequested(object sender, HelpEventArgs hlpevent)
        {
            // Pressing F1 on the panel opens the help page for this source.
            HelpMap.HelpMe(this, "PosgreSQL.html");
        }

        //Clear resources used
        protected override void Dispose(bool disposing)
        {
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
            TableLayoutPanel1 = new TableLayoutPanel();
            Label1 = new Label();
            DatabaseCB = new ComboBox();
            ServerTB = new TextBox();
            Label2 = new Label();
            PasswordTB = new TextBox();
            LoginTB = new TextBox();
            Label3 = new Label();
            Label4 = new Label();
            label5 = new Label();
            PortNud = new NumericUpDown();
            TableLayoutPanel1.SuspendLayout();
            ((ISupportInitialize)PortNud).BeginInit();
            SuspendLayout();
            
            TableLayoutPanel1.AutoSize = true;
            TableLayoutPanel1.ColumnCount = 2;
            TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
            TableLayoutPanel1.Controls.Add(Label1, 0, 0);
            TableLayoutPanel1.Controls.Add(DatabaseCB, 1, 6);
            TableLayoutPanel1.Controls.Add(ServerTB, 1, 0);
            TableLayoutPanel1.Controls.Add(Label2, 0, 6);
            TableLayoutPanel1.Controls.Add(PasswordTB, 1, 4);
            TableLayoutPanel1.Controls.Add(LoginTB, 1, 3);
            TableLayoutPanel1.Controls.Add(Label3, 0, 3);
            TableLayoutPanel1.Controls.Add(Label4, 0, 4);
            TableLayoutPanel1.Controls.Add(label5, 0, 1);
            TableLayoutPanel1.Controls.Add(PortNud, 1, 1);
            TableLayoutPanel1.Dock = DockStyle.Fill;
            TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            TableLayoutPanel1.RowCount = 8;
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 15f));
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 15f));
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 20f));
            TableLayoutPanel1.Size = new System.Drawing.Size(327, 182);
            TableLayoutPanel1.TabIndex = 19;
            
            Label1.AutoSize = true;
            Label1.Location = new System.Drawing.Point(5, 7);
            Label1.Margin = new Padding(5, 7, 5, 5);
            Label1.Name = "Label1";
            Label1.Size = new System.Drawing.Size(38, 13);
            Label1.TabIndex = 1;
            Label1.Text = "Server";
            
            DatabaseCB.Dock = DockStyle.Fill;
            DatabaseCB.FormattingEnabled = true;
            DatabaseCB.Location = new System.Drawing.Point(66, 137);
            DatabaseCB.Name = "DatabaseCB";
            DatabaseCB.Size = new System.Drawing.Size(258, 21);
            DatabaseCB.TabIndex = 16;
            DatabaseCB.DropDown += new EventHandler(DatabaseCB_DropDown);
            
            ServerTB.Dock = DockStyle.Fill;
            ServerTB.Location = new System.Drawing.Point(66, 3);
            ServerTB.Name = "ServerTB";
            ServerTB.Size = new System.Drawing.Size(258, 20);
            ServerTB.TabIndex = 0;
            
            Label2.AutoSize = true;
            Label2.Location = new System.Drawing.Point(5, 141);
            Label2.Margin = new Padding(5, 7, 5, 5);
            Label2.Name = "Label2";
            Label2.Size = new System.Drawing.Size(53, 13);
            Label2.TabIndex = 1;
            Label2.Text = "Database";
            
            PasswordTB.Dock = DockStyle.Fill;
            PasswordTB.Location = new System.Drawing.Point(66, 96);
            PasswordTB.MaximumSize = new System.Drawing.Size(220, 1000);
            PasswordTB.Name = "PasswordTB";
            PasswordTB.Size = new System.Drawing.Size(220, 20);
            PasswordTB.TabIndex = 4;
            PasswordTB.UseSystemPasswordChar = true;
            
            LoginTB.Dock = DockStyle.Fill;
            LoginTB.Location = new System.Drawing.Point(66, 70);
            LoginTB.MaximumSize = new System.Drawing.Size(220, 1000);
            LoginTB.Name = "LoginTB";
            LoginTB.Size = new System.Drawing.Size(220, 20);
            LoginTB.TabIndex = 3;
            
            Label3.AutoSize = true;
            Label3.Location = new System.Drawing.Point(5, 74);
            Label3.Margin = new Padding(5, 7, 5, 5);
            Label3.Name = "Label3";
            Label3.Size = new System.Drawing.Size(33, 13);
            Label3.TabIndex = 13;
            Label3.Text = "Login";
            
            Label4.AutoSize = true;
            Label4.Location = new System.Drawing.Point(5, 100);
            Label4.Margin = new Padding(5, 7, 5, 5);
            Label4.Name = "Label4";
            Label4.Size = new System.Drawing.Size(53, 13);
            Label4.TabIndex = 14;
            Label4.Text = "Password";
            
            label5.AutoSize = true;
            label5.Location = new System.Drawing.Point(5, 33);
            label5.Margin = new Padding(5, 7, 5, 5);
            label5.Name = "label5";
            label5.Size = new System.Drawing.Size(26, 13);
            label5.TabIndex = 1;
            label5.Text = "Port";
            
            PortNud.Increment = new decimal(new[] { 1000, 0, 0, 0 });
            PortNud.Location = new System.Drawing.Point(66, 29);
            PortNud.Maximum = new decimal(new[] { 65535, 0, 0, 0 });
            PortNud.Name = "PortNud";
            PortNud.Size = new System.Drawing.Size(88, 20);
            PortNud.TabIndex = 17;
            
            AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(this.TableLayoutPanel1);
            Name = "PostgreSQLDataSourceControl";
            Size = new System.Drawing.Size(327, 182);
            this.HelpRequested += new HelpEventHandler(Me_HelpRequested);
            TableLayoutPanel1.ResumeLayout(false);
            TableLayoutPanel1.PerformLayout();
            ((ISupportInitialize)PortNud).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
