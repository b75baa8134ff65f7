/*
 * Builds the configuration panels of the SharePoint list source and view in code. The source panel
 * binds a text box both ways to SiteUrl and puts the shared authentication control on a second row
 * spanning both columns. The view panel binds a combo box's text to ListTitle and refills its
 * choices from the site each time the list opens. Both panels open the SharePoint list help on F1.
 */
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraSharePointListSource
{
    /// <summary>
    /// Settings of a SharePoint list source: the site's address and the login.
    /// </summary>
    public class SharePointListDataSourceControl : UserControl
    {
        public SharePointListDataSourceControl(SharePointListDataSource source)
        {
            var layout = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, AutoSize = true };
            var siteTB = new TextBox { Dock = DockStyle.Fill, Text = source.SiteUrl };
            siteTB.Bind(nameof(siteTB.Text), source, nameof(SharePointListDataSource.SiteUrl), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            var authCtrl = new SourceAuthenticationControl { Dock = DockStyle.Fill };
            authCtrl.BindSource(source);
            layout.Controls.Add(new Label { Text = "Site Url", AutoSize = true, Anchor = AnchorStyles.Left }, 0, 0);
            layout.Controls.Add(siteTB, 1, 0);
            layout.Controls.Add(authCtrl, 0, 1);
            layout.SetColumnSpan(authCtrl, 2);
            Controls.Add(layout);
            HelpRequested += (s, e) => HelpMap.HelpMe(this, HelpMap.HLP_CONFIG_SOURCE_SHAREPOINTLIST);
        }
    }

    /// <summary>
    /// Settings of a SharePoint list view: the list, picked among the site's lists.
    /// </summary>
    public class SharePointListDataViewControl : UserControl
    {
        public SharePointListDataViewControl(SharePointListDataView view)
        {
            var layout = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, AutoSize = true };
            var listCB = new ComboBox { Dock = DockStyle.Fill, Text = view.ListTitle };
            listCB.Bind(nameof(listCB.Text), view, nameof(SharePointListDataView.ListTitle), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            // GetListsTitles may initialize the source and call the site. A bad login or an
            // unreachable address is therefore shown in a message box instead of escaping the
            // event handler. Clearing the items first keeps titles from piling up over repeated
            // openings.
            listCB.DropDown += (s, e) =>
            {
                try
                {
                    listCB.Items.Clear();
                    listCB.Items.AddRange(view.ParentSource.GetListsTitles());
                }
                catch (System.Exception ex)
                {
                    MessageBox.Show("The lists cannot be read.\r\n" + ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            };
            layout.Controls.Add(new Label { Text = "List", AutoSize = true, Anchor = AnchorStyles.Left }, 0, 0);
            layout.Controls.Add(listCB, 1, 0);
            Controls.Add(layout);
            HelpRequested += (s, e) => HelpMap.HelpMe(this, HelpMap.HLP_CONFIG_SOURCE_SHAREPOINTLIST);
        }
    }
}
