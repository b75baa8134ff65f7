/*
 * Tests that run the SharePoint list source against a local list server. Each test gets a new
 * temporary folder and port from LoadView, so no test sees another's list. The server is started
 * on a four-field list with two items. The source is loaded from project XML and pointed at that
 * server. The tests check typed loading, writing edits, new items and deletions back to the list
 * file, and refusal of a wrong password.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Xml;
using DalbeTra.Api;
using Xunit;

namespace DalbeTraSharePointListSource.Tests
{
    /// <summary>
    /// The SharePoint list source against the SharePoint stand-in (stubs/SharePointServer), started on a list made
    /// here. Without a licence the configuration cannot be changed and rows cannot be edited through EditRows, so
    /// the source is loaded from project XML and edits go to EditRowsData behind that check.
    /// </summary>
    public class SharePointListTests
    {
        private static SharePointListDataView LoadView(string password, out string listFile)
        {
            // Creates <temp>/<guid>/_lists and keeps its parent as the server root; the list
            // file's name matches the view's ListTitle.
            string dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "_lists")).Parent.FullName;
            listFile = Path.Combine(dir, "_lists", "Tasks.xml");
            // Item 1 fills every field; item 2 leaves Hours and Due empty, which the load test
            // expects to come back as DBNull for Hours.
            File.WriteAllText(listFile,
                "<List><Field Name='Title' Type='Text'/><Field Name='Hours' Type='Number'/><Field Name='Due' Type='DateTime'/><Field Name='Done' Type='Boolean'/>" +
                "<Item ID='1' Title='Survey' Hours='2.5' Due='2024-03-01T00:00:00' Done='false'/><Item ID='2' Title='Report' Hours='' Due='' Done='true'/></List>");
            // Port 0 lets the system pick a free port; the listener is stopped straight away so
            // the server can bind the same port.
            var free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            string url = $"http://127.0.0.1:{((IPEndPoint)free.LocalEndpoint).Port}/";
            free.Stop();
            // A background thread does not keep the test process alive; the clerk:secret
            // credentials decide which password LoadView must be given to be let in.
            new Thread(() => SharePointServer.Program.Main(new[] { url, dir, "--basic", "clerk:secret" })) { IsBackground = true }.Start();
            // Waits until the server takes connections.
            SpinWait.SpinUntil(() => { try { using (new TcpClient("127.0.0.1", new Uri(url).Port)) return true; } catch (SocketException) { return false; } }, 10000);

            var doc = new XmlDocument();
            doc.LoadXml($"<SensDataSource SourceType='DalbeTraSharePointListSource.SharePointListDataSource' Name='Site' Login='clerk' SiteUrl='{url}'>" +
                "<DataViews><SensDataView ViewType='DalbeTraSharePointListSource.SharePointListDataView' Name='Tasks' ListTitle='Tasks'/></DataViews></SensDataSource>");
            // The password is not in the XML, so it is set on the source object.
            var source = new SharePointListDataSource { Password = password };
            source.LoadXmlElement(doc.DocumentElement);
            return (SharePointListDataView)source.DataViews[0];
        }

        /// <summary>
        /// Single throws when the ID is missing or appears more than once.
        /// </summary>
        private static DataRow Row(SensDataView view, int id) => view.BaseTable.Rows.Cast<DataRow>().Single(r => r.Field<int>("ID") == id);

        [Fact]
        public void LoadsTheItemsOfTheListTypedByTheirFields()
        {
            var view = LoadView("secret", out _);
            view.Refresh(RefreshReason.User);
            // Text from the list is typed by field: "2.5" becomes the double 2.5, the Due text a
            // DateTime and "false" a bool.
            Assert.Equal(new object[] { "Survey", 2.5, new DateTime(2024, 3, 1), false }, new[] { "Title", "Hours", "Due", "Done" }.Select(c => Row(view, 1)[c]));
            Assert.Equal(new object[] { "Report", DBNull.Value, true }, new[] { "Title", "Hours", "Done" }.Select(c => Row(view, 2)[c]));
        }

        [Fact]
        public void WritesEditsNewItemsAndDeletionsBack()
        {
            var view = LoadView("secret", out string listFile);
            view.Refresh(RefreshReason.User);
            string message = null;
            // ID is read-only, so editing it must be refused.
            Assert.False(view.CanEditColumn("ID", ref message));

            var form = new SensForm(view, "Hours");
            form.Fields[0].Value = 4.0;
            // EditRowsData is non-public and is reached by reflection with the rows, the form, the
            // user and a time; it sets item 1's Hours to 4.0.
            typeof(SharePointListDataView).GetMethod("EditRowsData", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(view, new object[] { new[] { Row(view, 1) }, form, "clerk", DateTime.Now });

            var actions = ((IActionables)view).Actionables;
            // Single requires exactly one New and one Delete actionable on the view.
            Actionable create = actions.Single(a => a.ActionType == ActionableType.New), delete = actions.Single(a => a.ActionType == ActionableType.Delete);
            create.LoadArguments(true, null, null, true);
            create.Argument("Title").Value = "Check";
            create.ExecuteAction();
            delete.LoadArguments(true, Row(view, 2), null, true);
            delete.ExecuteAction();

            view.Refresh(RefreshReason.User);
            // After a fresh load, item 1 shows Hours 4 (4.0 prints as "4"), item 2 is gone, and
            // the new item has ID 3 with empty Hours.
            Assert.Equal(new[] { "1:Survey:4", "3:Check:" }, view.BaseTable.Rows.Cast<DataRow>().Select(r => $"{r["ID"]}:{r["Title"]}:{r["Hours"]}"));
            // Checks that the new item reached the list file on disk, not only the view.
            Assert.Contains("Title=\"Check\"", File.ReadAllText(listFile));
        }

        [Fact]
        public void ABadLoginIsRefused()
        {
            var view = LoadView("wrong", out _);
            // ThrowsAny accepts any exception type, as long as its message contains "Access
            // denied".
            Assert.Contains("Access denied", Assert.ThrowsAny<Exception>(() => view.Refresh(RefreshReason.User)).Message);
            // A refused login leaves the source uninitialised.
            Assert.False(view.ParentSource.IsInitialized);
        }
    }
}
