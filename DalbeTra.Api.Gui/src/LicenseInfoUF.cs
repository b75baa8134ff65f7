/*
 * Shows the loaded license in a dialog and lets the user load a different license file. The
 * constructor builds the controls and then fills them from the shared license holder's Token.
 * Browsing loads the chosen file into that holder and refills the form, so the holder is the one
 * source of what the form displays. The link opens an email template, and a help request opens the
 * license help page.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace DalbeTra.Api.Gui
{
    public partial class LicenseInfoUF
    {
        public LicenseInfoUF()
        {
            this.HelpRequested += new HelpEventHandler(Control_HelpRequested);
            this.InitializeComponent();
            // BindLicense must run after InitializeComponent, because it writes into the text
            // boxes and labels that method creates.
            this.BindLicense();
        }

        /// <summary>
        /// The designer's property setters attach this method to the Browse button's Click and to a
        /// double-click on the file path box, so both open the same dialog.
        /// </summary>
        private void Licensefile_Browse(object sender, EventArgs e)
        {
            try
            {
                var initialFolder = @"C:\Program Files (x86)\DalbeTra\License\";
                // The dialog starts in the folder of the license file already shown, if that
                // folder still exists. Otherwise it falls back to the default folder, which is
                // applied only if it exists too.
                if (this.LicensefileTb.Text != "" && Directory.Exists(Path.GetDirectoryName(this.LicensefileTb.Text)))
                    initialFolder = Path.GetDirectoryName(this.LicensefileTb.Text);
                using (var olg = new OpenFileDialog
                {
                    Filter = "DalvaVex License|*.lic",
                    Multiselect = false,
                    CheckFileExists = true
                })
                {
                    if (Directory.Exists(initialFolder))
                        olg.InitialDirectory = initialFolder;
                    // Cancelling leaves both the held license and the displayed fields unchanged.
                    if (olg.ShowDialog() != DialogResult.OK)
                    {
                        return;
                    }

                    var fileName = olg.FileName;
                    // Any exception from loading is caught below and shown as an invalid file with
                    // its message. BindLicense is then skipped, so the form keeps showing the
                    // previous token.
                    DalbeTraLicenseHolder.LoadLicenseFromFile(fileName);
                    this.BindLicense();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                var ex2 = ex;
                MessageBox.Show(("The file is not valid.\r\n" + ex2.Message), "File not loaded", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                ProjectData.ClearProjectError();
            }
        }

        private void BindLicense()
        {
            var token = DalbeTraLicenseHolder.Token;
            if (token is object)
            {
                this.LicensefileTb.Text = token.FileName;
                this.LicensetypeTb.Text = token.Type;
                this.LicensedToTb.Text = token.LicensedTo;
                this.IssuedateTb.Text = token.IssueDate.ToString("dd-MMM-yyyy");
                this.ExpiryDateTb.Text = token.ExpiryDate.ToString("dd-MMM-yyyy");
                this.CountLbl.Text = Conversions.ToString(token.DurationLeft);
                // DurationLeft picks the colour and the message. For example, 20 is above 14 and
                // shows green, 5 shows orange, and 0 or any negative value falls to the red
                // default.
                switch (token.DurationLeft)
                {
                    case var @case when @case > 14:
                        {
                            this.CountLbl.ForeColor = Color.LimeGreen;
                            this.PepLineLbl.Text = "Days of fun left";
                            break;
                        }

                    case var case1 when case1 > 0:
                        {
                            this.CountLbl.ForeColor = Color.Orange;
                            this.PepLineLbl.Text = "Make the most of what's left";
                            break;
                        }

                    default:
                        {
                            this.CountLbl.ForeColor = Color.Red;
                            this.PepLineLbl.Text = "You need a new license";
                            break;
                        }
                }

                this.PepLineLbl.ForeColor = this.CountLbl.ForeColor;
            }
            else
            {
                // With no token loaded, every field is cleared and the count goes back to the
                // designer's "--" placeholder.
                this.LicensefileTb.Text = "";
                this.LicensetypeTb.Text = "";
                this.LicensedToTb.Text = "";
                this.IssuedateTb.Text = "";
                this.ExpiryDateTb.Text = "";
                this.CountLbl.Text = "--";
                this.CountLbl.ForeColor = Color.Red;
                this.PepLineLbl.Text = "No License?";
            }

        }

        private void OrderLicensesLlbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Opens the default mail handler with a prefilled subject. If that fails, the
                // support address and the error are shown in a message box instead.
                System.Diagnostics.Process.Start("mailto:support@vendor.example?Subject=Dalbetra License");
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                var ex2 = ex;
                MessageBox.Show(("Contact DalbeTra support: support@vendor.example\r\n" + ex2.Message), "Cannot create email template", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                ProjectData.ClearProjectError();
            }
        }

        private void Control_HelpRequested(object sender, HelpEventArgs helpevent)
        {
            // The help request is raised by the form itself and is routed to the license page
            // through the shared help mapper.
            HelpMap.HelpMe(this, @"License.html");
        }
    }
}
