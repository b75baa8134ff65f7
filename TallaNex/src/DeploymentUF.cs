/*
 * Dialog that either creates a new schema-based dumpster or upgrades an existing one. It deploys
 * directly, or writes a SQL script to a chosen file when Ctrl is held as the button is clicked.
 * When given a source version, the constructor switches the wording to upgrade mode, fills and
 * locks the name box from the store's schema, and shows the resulting target schema. Each edit of
 * the name box recomputes the schema label through SafePrefix and SafeSchema. ApplyBtn_Click
 * checks for breaking upgrades and existing schemas, then calls Dumpster.Deploy with the prefix,
 * the source version and either a file path or null.
 */
using TallaNex;
using System;
using System.Linq;
using System.Windows.Forms;

namespace TallaNex
{
    public partial class DeploymentUF : Form
    {
        /// <summary>
        /// Passing a version puts the form in upgrade mode, and store must then be non-null because
        /// its Schema is read.
        /// </summary>
        public DeploymentUF(Dumpster store, Version fromVersion = null)
        {
            InitializeComponent();
            _Store = store;
            if (fromVersion != null)
            {
                this.Text = "Dumpster Upgrade";
                TitleLbl.Text = "Target Dumpster";
                ApplyBtn.Text = "&Upgrade";
                UpgradeFromVersion = fromVersion;
                // This recovers the name from the existing schema, e.g. "ABC_TallaNex" gives "ABC".
                // Only the trailing separator is removed, so "A_B_TallaNex" gives "A_B".
                ProjectPrefixTB.Text = store.Schema.Replace("TallaNex", "").TrimEnd('_');
                ProjectPrefixTB.Enabled = false;
            }
            // Needed in new mode, where the box keeps its designer text and no TextChanged event
            // fires after construction.
            UpdateTargetSchema();
        }

        private string SafePrefix()
        {
            var prefix = ProjectPrefixTB.Text;
            
            // A separator is added unless one is already present, e.g. "ABC" gives "ABC_" and
            // "ABC-" stays as is. An empty name adds nothing, so the schema is just "TallaNex".
            return !(string.IsNullOrEmpty(prefix) || prefix.EndsWith("_") || prefix.EndsWith("-"))
                ? prefix + "_"
                : prefix;
        }

        /// <summary>
        /// Full schema name, e.g. "ABC" gives "ABC_TallaNex"; the existence check uses this, while
        /// Deploy receives only the prefix.
        /// </summary>
        private string SafeSchema()
            => SafePrefix() + "TallaNex";

        private void UpdateTargetSchema()
        {
            NameLbl.Text = SafeSchema();
        }

        private void ProjectPrefixTB_TextChanged(object sender, EventArgs e)
        {
            UpdateTargetSchema();
        }

        public Version UpgradeFromVersion { get; }
        /// <summary>
        /// Upgrade mode depends solely on whether the constructor received a version.
        /// </summary>
        public bool IsUpgrade => UpgradeFromVersion != null;

        private void ApplyBtn_Click(object sender, EventArgs e)
        {
            try
            {
                var schemaName = SafeSchema();
                // Ctrl at click time selects script mode: the breaking-update confirmation is
                // skipped, an existing schema only warns, and a file is written instead of
                // deploying.
                var ctrl = (Control.ModifierKeys & Keys.Control) == Keys.Control;
                string msg = null;

                // Without Ctrl, a breaking upgrade needs a second confirmation, and Cancel returns
                // before anything is deployed.
                if (!ctrl && IsUpgrade && _Store.GetVersionCompatibility(ref msg).IsBreakingUpdate())
                {

                    if (MessageBox.Show("FINAL WARNING that this upgrade will require all users to upgrade their app to this version of TallaNex to continue using this Dumpster."
                        , "Last Chance", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) == DialogResult.Cancel)
                        return;
                }
                

                // Only new deployments check for a schema clash; a script may still be saved after
                // the warning, but a direct deployment stops here.
                if (!IsUpgrade && _Store != null)
                {
                    var dumpsters = _Store.GetDumpsters();
                    if (dumpsters.Contains(schemaName))
                    {
                        if (ctrl)
                        {
                            MessageBox.Show($"Dumpster '{schemaName}' already exists in the target database." +
                                $"\r\n\r\nEither deploy to a different database or " +
                                $"double check that the Schema is empty and remove the Schema creation statements from " +
                                $"the script before running it."
                            , "TallaNex - Dumpster Already Exists!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                        }
                        else
                        {
                            MessageBox.Show($"Dumpster '{schemaName}' already exists in the target database." +
                                $"\r\n\r\nDumpsters cannot be deployed automatically when a Schema with the same name already " +
                                $"exists."
                            , "TallaNex - Dumpster Already Exists!", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                            return;
                        }
                    }
                }

                if (ctrl)
                {
                    var sFileAndVer = IsUpgrade ? $"Upgrade From {UpgradeFromVersion} to {Program.AppVersion()}" : $"New Deployment {Program.AppVersion()}";

                    using (var sfd = new SaveFileDialog()
                    {
                        AddExtension = true,
                        DefaultExt = ".sql",
                        Title = "Save Script",
                        FileName = "TallaNex Database Script - " + sFileAndVer + ".sql"
                    })
                    {
                        // If the save dialog is cancelled nothing is written; either way the
                        // method returns without the success message or counting a creation.
                        if (sfd.ShowDialog() == DialogResult.OK)
                            _Store.Deploy(SafePrefix(), UpgradeFromVersion, sfd.FileName);
                    }
                    return;
                }


                // A null path means deploy directly; the counter only counts direct deployments
                // that did not throw.
                _Store.Deploy(SafePrefix(), UpgradeFromVersion, null);
                _DumpstersCreated++;

                MessageBox.Show("Hooray!\r\n\r\nThe deployment was successful, your dumpster is ready to store your trash."
                    , "TallaNex - Deployment Success", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
            catch (Exception ex)
            {
                // Any exception from the checks, the dialogs or Deploy is reported with its
                // message instead of propagating.
                MessageBox.Show("Deployment failed: " + ex.Message
                    , "TallaNex - Deployment Exception", MessageBoxButtons.OK, MessageBoxIcon.Stop);
            }
        }
    }
}
