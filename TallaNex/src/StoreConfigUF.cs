/*
 * Edits the list of dumpster stores in a dialog. The constructor loads or seeds a DumpsterList,
 * wraps it in a DumpsterHostList bound to the left grid, and selects the preferred store. Each new
 * selection rebinds the name, connection, schema and timeout fields to that Dumpster, then asks
 * the store for its dumpsters (LoadDumpsters) and for the chosen dumpster's version
 * (LoadDumpsterInfo). Connect, deploy, upgrade and delete actions all end by calling LoadDumpsters
 * again. Import and export read or write the list as files and can point a machine-level
 * environment variable at the file; OK saves through SaveSettings.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;

namespace TallaNex
{
    public partial class StoreConfigUF : Form
    {
        /// <summary>
        /// Shared by the import and export dialogs, so both list XML files first and then any file.
        /// </summary>
        const string FILE_FILTER = "Xml|*.xml|All Files|*.*";

        /// <summary>
        /// Version of the dumpster picked in SchemaCB. LoadDumpsterInfo resets it on each call, and
        /// the upgrade link passes it on as the version to upgrade from.
        /// </summary>
        DumpsterVersionInfo _dumpsterVersion = null;
        /// <summary>
        /// The list that is edited and saved. When a caller passes one in, that same instance is
        /// changed.
        /// </summary>
        DumpsterList _Dumpsters = null;
        /// <summary>
        /// Grid data source. Its rows are DumpsterHost items, and their Store property is how
        /// SelectedStore and SelectDumpster get back to the Dumpster.
        /// </summary>
        DumpsterHostList _DumpstersHost = null;

        public StoreConfigUF(DumpsterList dumpsters = null)
        {
            InitializeComponent();

            // Adds the application version in parentheses after the designer title.
            Text = String.Format("{0} ({1})", Text, Program.AppVersion());

            if (dumpsters == null) dumpsters = new DumpsterList();

            _Dumpsters = dumpsters;
            // An empty list first tries the saved settings. If those are empty too, one blank
            // SQLDumpster is added, so the grid has a real row to select.
            if (_Dumpsters.Count == 0) _Dumpsters.LoadSettings();
            if (_Dumpsters.Count == 0) _Dumpsters.Add(new SQLDumpster());


            // Keeps only the designer's four columns; otherwise binding would add a column for
            // each public property of DumpsterHost.
            ConfigsDGT.AutoGenerateColumns = false;
            _DumpstersHost = new DumpsterHostList(_Dumpsters);

            // Bind Dumpsters
            ConfigsDGT.DataSource = _DumpstersHost;
            // Rebinds the fields once a drag reorder finishes, because SelectionChanged is ignored
            // while the grid is reordering.
            ConfigsDGT.ReorderedItems += ConfigsDGT_ReorderedItems;

            // Setting Selected raises SelectionChanged, and that handler binds the fields. If no
            // row matches, this call selects nothing.
            SelectDumpster(_Dumpsters.PreferredStore());
        }


        /// <summary>
        /// Compares each row's store by reference. The scan stops at the new-row placeholder, which
        /// has no DumpsterHost behind it.
        /// </summary>
        private void SelectDumpster(Dumpster Dumpster)
        {
            foreach (DataGridViewRow r in ConfigsDGT.Rows)
            {
                if (r.IsNewRow) break;
                if(((DumpsterHost)r.DataBoundItem).Store == Dumpster) 
                {
                    r.Selected = true;
                    break; 
                }
            }
        }

        private void ConfigsDGT_SelectionChanged(object sender, EventArgs e)
        {
            if (!ConfigsDGT.isReordering) BindConfiguration(SelectedStore); // Set store properties on new selection   
        }
        private void ConfigsDGT_ReorderedItems(object sender, EventArgs e)
        {
            BindConfiguration(SelectedStore);  // Reset fields bindings
        }

        /// <summary>
        /// Null when no row is selected or the selected row is the placeholder. It reads the grid
        /// again on every use, so repeated calls always follow the current selection.
        /// </summary>
        Dumpster SelectedStore
        {
            get
            {
                if (ConfigsDGT.SelectedRows.Count == 0 || ConfigsDGT.SelectedRows[0].DataBoundItem == null) return null;

                return ((DumpsterHost)ConfigsDGT.SelectedRows[0].DataBoundItem).Store;
            }
        }

        void BindConfiguration(Dumpster store)
        {
            // Old bindings are cleared first. Otherwise the controls would keep writing into the
            // previous store, and adding a second binding for the same property would throw.
            NameTB.DataBindings.Clear();
            ConnectionStringTB.DataBindings.Clear();
            SchemaCB.DataBindings.Clear();
            TimeoutNUD.DataBindings.Clear();

            if (store != null)
            {
                StoreConfigTylt.Enabled = true;

                NameTB.DataBindings.Add("Text", store, "StoreName");
                ConnectionStringTB.DataBindings.Add("Text", store, "ConnectionString");
                SchemaCB.DataBindings.Add("Text", store, "Schema");
                TimeoutNUD.DataBindings.Add("Text", store, "TimeoutSeconds");

                // Errors from an unreachable store are ignored during selection. LoadDumpsters has
                // already hidden the dumpster row in its own catch.
                try { LoadDumpsters(); } catch { }
            }
            else
            {
                StoreConfigTylt.Enabled = false;

                // With no store, the panel is disabled and the fields are blanked; 30 is the
                // lowest value TimeoutNUD accepts.
                NameTB.Text = "";
                ConnectionStringTB.Text = "";
                SchemaCB.Text = "";
                TimeoutNUD.Value = 30;
            }
        }
        void UpdateSettings(bool OverrideSharedFile)
        {
            // The flag comes from OKBtn_Click and says whether the shared file may be overwritten.
            _Dumpsters.SaveSettings(OverrideSharedFile, SelectedStore);
        }

        private void ImportBtn_Click(object sender, EventArgs e)
        {
            List<string> fileNames = null;

            using (OpenFileDialog dlg = new OpenFileDialog() { Filter = FILE_FILTER,  Multiselect = true, CheckFileExists = true })
            {
                if (dlg.ShowDialog() == DialogResult.OK) fileNames = dlg.FileNames.ToList(); else return;
            }

            // Yes merges, No replaces, and Cancel matches no case, so nothing changes.
            var res = MessageBox.Show("Append new Configurations?\r\n(Chosing 'No' will replace the current configurations entirely)", "Merge", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation);

            switch (res)
            {
                case DialogResult.Yes:
                    fileNames.ForEach(f => _Dumpsters.LoadFile(f, merge: true));
                    break;
                case DialogResult.No:
                    // Replace loads only the last chosen file: with three files picked, only the
                    // third is loaded. The merge path loads each file in order.
                    _Dumpsters.LoadFile(fileNames.Last(), merge: false);

                    if (MessageBox.Show("Do you want to link the imported file as a Shared Configuration?\r\n\r\n(Multiple users with the same 'TALLANEX_STORES_FILEPATH' env variable share their Dumpsters configuration)", 
                        "TallaNex - Shared Configuration", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        LinkToConfigFile(fileNames.Last());
                    }
                    break;
            }
        }

        private void ExportBtn_Click(object sender, EventArgs e)
        {
            using (var dlg = new SaveFileDialog() { Filter = FILE_FILTER, AddExtension = true, DefaultExt = ".xml" })
            {
                if (dlg.ShowDialog() != DialogResult.OK) return;

                _Dumpsters.SaveAs(dlg.FileName);

                // Only offered when the list is not already shared.
                if (!_Dumpsters.IsSharedConfiguration && MessageBox.Show("Do you want to link the exported file as a Shared Configuration?\r\n\r\n(Multiple users with the same 'TALLANEX_STORES_FILEPATH' env variable share their Dumpsters configuration)",
                        "TallaNex - Shared Configuration", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    LinkToConfigFile(dlg.FileName);
                }
            }
        }

        /// <summary>
        /// Writing the variable at machine scope can throw, for example without enough rights. In
        /// that case a message is shown and the list is not reloaded.
        /// </summary>
        void LinkToConfigFile(string fileName)
        {
            try
            {
                Environment.SetEnvironmentVariable("TALLANEX_STORES_FILEPATH", fileName, EnvironmentVariableTarget.Machine);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to link the Shared Configuration: " + ex.Message, "TallaNex - Shared Configuration", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                return;
            }
            _Dumpsters.LoadSettings();
        }

        private void ConnectBtn_Click(object sender, EventArgs e)
        {
            try
            {
                LoadDumpsters();

                if (SchemaCB.Items.Count == 0)
                {
                    if (MessageBox.Show("The connection to the Store was successful but there are no Dumpster yet.\r\n\r\nCreate a Dumpster now?", "TallaNex - New Dumpster?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        InititiateDeploymentConfig();
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to load Dumpsters from provided Store: " + ex.Message, "TallaNex - Store Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        void LoadDumpsters()
        {
            try
            {
                Cursor = Cursors.WaitCursor;

                // The handler is detached so that resetting DataSource and SelectedIndex does not
                // run LoadDumpsterInfo several times. The finally block reattaches it and calls
                // LoadDumpsterInfo once.
                SchemaCB.SelectedIndexChanged -= SchemaCB_SelectedIndexChanged;
                SchemaCB.DataSource = null;
                Dumpster store = SelectedStore;
                string[] dumpsters = store.GetDumpsters();
                SchemaCB.DataSource = dumpsters;

                // Keeps the store's schema if the store still has it; otherwise the first entry is
                // chosen and written back. For example, a schema "old" with dumpsters {"a","b"}
                // ends as "a".
                if (SelectedStore.Schema != null && dumpsters.Contains(SelectedStore.Schema)) SchemaCB.SelectedItem = SelectedStore.Schema;
                else if (SchemaCB.Items.Count > 0)
                {
                    SchemaCB.SelectedIndex = 0;
                    SelectedStore.Schema = SchemaCB.SelectedItem.ToString();
                }

                DumpsterLbl.Visible = true;
                DumpsterCtrl.Visible = true;
            }
            catch
            {
                // Hides the dumpster row and rethrows, so each caller decides how to report the
                // failure.
                DumpsterLbl.Visible = false;
                DumpsterCtrl.Visible = false;
                throw;
            }
            finally
            {
                SchemaCB.SelectedIndexChanged += SchemaCB_SelectedIndexChanged;
                // Runs after a failure too, toggling the combo or the "no dumpster" label by item
                // count.
                SchemaCB.Visible = SchemaCB.Items.Count > 0;
                NoDumpstersLbl.Visible = SchemaCB.Items.Count <= 0;
                Cursor = Cursors.Default;

                // When loading failed before the new list was set, the combo is empty, so this
                // only hides the upgrade link and the delete button.
                LoadDumpsterInfo();
            }
        }

        private void SchemaCB_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                LoadDumpsterInfo();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to load information for Dumpster '" + SelectedStore.Schema + "'" + ex.Message,
                    "TallaNex - Dumpster Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        void LoadDumpsterInfo()
        {
            try
            {
                Cursor = Cursors.WaitCursor;

                MainEP.SetError(VersionLbl, null);
                VersionLbl.Text = "";

                // Cleared before the early return, so a previous dumpster's version is not kept.
                _dumpsterVersion = null;

                if (SchemaCB.SelectedIndex < 0)
                {
                    UpgradeLlbl.Hide();
                    DeleteBtn.Hide();
                    return;
                }

                DeleteBtn.Show();
                // Copies the combo choice into the store, which changes its saved schema.
                SelectedStore.Schema = SchemaCB.SelectedItem.ToString();

                var store = SelectedStore;

                _dumpsterVersion = store.GetDumpsterVersion();
                VersionLbl.Text = String.Format("v {0}", _dumpsterVersion.SchemaVersion);

                string compatibilityMsg = null;
                // The message comes back through ref. Mandatory cases show it as an error next to
                // the version; optional cases put it in the link's tooltip. MandatoryApp leaves
                // the link text unchanged.
                var compatibility = store.GetVersionCompatibility(ref compatibilityMsg);
                switch (compatibility)
                {
                    case VersionCompatibility.MandatoryApp:
                        MainEP.SetError(VersionLbl, compatibilityMsg);
                        break;

                    case VersionCompatibility.MandatorySchema:
                        UpgradeLlbl.Text = "Update (Mandatory)";
                        MainEP.SetError(VersionLbl, compatibilityMsg);
                        break;

                    case VersionCompatibility.MandatorySchemaBreaking:
                        UpgradeLlbl.Text = "Update (Mandatory, Not Backward Compatible)";
                        MainEP.SetError(VersionLbl, compatibilityMsg);
                        break;

                    case VersionCompatibility.OptionalSchema:
                    case VersionCompatibility.OptionalSchemaBreaking:
                        // For example, OptionalSchemaBreaking with IsBreakingUpdate true reads
                        // "Update (Optional, Not Backward Compatible)".
                        UpgradeLlbl.Text = "Update" + (compatibility.IsBreakingUpdate() ? " (Optional, Not Backward Compatible)" : "");
                        MainTT.SetToolTip(UpgradeLlbl, compatibilityMsg);
                        break;
                }

                // Visibility is set by HasSchemaUpdate, not by the switch, so the link text may be
                // set while the link stays hidden.
                UpgradeLlbl.Visible = compatibility.HasSchemaUpdate();
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        private void NewDumpsterLlbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // The copy takes the name, connection string and timeout but not the schema. It is
                // selected before deployment so the dialog below targets it through SelectedStore.
                if (SelectedStore != null && MessageBox.Show("Create a copy of this Store for the new Dumpster?", "New Store?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    var copy = new SQLDumpster() { StoreName = SelectedStore.StoreName, ConnectionString = SelectedStore.ConnectionString, TimeoutSeconds = SelectedStore.TimeoutSeconds };
                    _Dumpsters.Add(copy);
                    SelectDumpster(copy);
                }

                InititiateDeploymentConfig();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Deployment Exception: " + ex.Message, "TallaNex - Deployment Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        private void UpgradeLlbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // The new-dumpster paths pass no version; this one passes the version read by
                // LoadDumpsterInfo.
                InititiateDeploymentConfig(_dumpsterVersion.SchemaVersion);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Deployment Exception: " + ex.Message, "TallaNex - Deployment Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        void InititiateDeploymentConfig(Version fromVersion = null)
        {
            using (DeploymentUF dlg = new DeploymentUF(SelectedStore, fromVersion))
            {
                if (dlg.ShowDialog() == DialogResult.OK)
                {
                    LoadDumpsters();
                    // The handler is attached again by now, so this selection runs
                    // LoadDumpsterInfo for the last item of the list.
                    SchemaCB.SelectedIndex = SchemaCB.Items.Count - 1;
                }
            }
        }

        private void DeleteBtn_Click(object sender, EventArgs e)
        {
            try
            {
                using (TallaNex.UI.Config.DeleteConfirmUF dlg = new TallaNex.UI.Config.DeleteConfirmUF(SelectedStore.Schema))
                {
                    if (dlg.ShowDialog() == DialogResult.OK)
                    {
                        SelectedStore.Delete(SelectedStore.Schema);
                        MessageBox.Show("Deployment Deleted successfully", "TallaNex - Deployment Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }

                }
                // Reloads whether or not the deletion was confirmed.
                LoadDumpsters();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Deployment Exception: " + ex.Message, "TallaNex - Deployment Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        private void OKBtn_Click(object sender, EventArgs e)
        {
            try
            {
                // For a shared list, Yes overwrites the shared file, No saves without overriding
                // it, and Cancel keeps the dialog open.
                if (_Dumpsters.IsSharedConfiguration)
                {
                    var res = MessageBox.Show("The stores list is loaded from a Shared file. Override the file to save your changes?", "Shared Configuration", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation);

                    if (res == DialogResult.Cancel) return;

                    UpdateSettings(res == DialogResult.Yes);
                }
                else UpdateSettings(false);

            }
            catch (Exception ex)
            {
                MessageBox.Show("Error saving settings: " + ex.Message, "Settings Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

            // Also reached after a save error, so the dialog closes with OK once the error has
            // been shown.
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// An empty handler stops the grid from showing its default data-error dialog.
        /// </summary>
        private void ConfigsDGT_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
        }
    }
}
