/*
 * Runs the asset source against a stub HTTP server on a background thread, fed an asset XML file
 * and an attribute-definition CSV in a fresh temporary folder. Each test calls LoadView, which
 * starts its own server, loads the source from project XML and returns its single view, and
 * Refresh then fetches the tree. Edit validates a one-field SensForm and calls the non-public
 * EditRowsData through reflection, and the edit test checks the result in a reloaded table and in
 * the asset file.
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

namespace DalbeTraAIMSDataSource.Tests
{
    /// <summary>
    /// The AIMS source against the AIMS stand-in (stubs/AimsServer), started on an asset file and attribute
    /// definitions made here: a bridge (uaid 100) holding a pier (101). Without a licence the configuration cannot
    /// be changed and rows cannot be edited through EditRows, so the source is loaded from project XML and edits go
    /// to EditRowsData behind that check.
    /// </summary>
    public class AIMSTests
    {
        /// <summary>
        /// Attribute columns are named by the definition's group and display name joined by CRLF,
        /// so the group General with the name Name gives "General\r\nName".
        /// </summary>
        private const string NAME = "General\r\nName", STATUS = "General\r\nStatus", HEIGHT = "Size\r\nHeight";

        private static string StartServer(out string assetsFile)
        {
            // Each call gets a new folder, so the edits one test's server writes to assets.xml
            // never reach another test.
            string dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
            string assets = assetsFile = Path.Combine(dir, "assets.xml");
            File.WriteAllText(assets,
                "<assets><asset uaid='100' name='Bridge' class='Structure'><assetLocation><attribute type='status' value='Active'/><attribute type='height' value='12.5'/></assetLocation>" +
                "<cadElements count='1'><cadElement elementID='E-1'/></cadElements><constituents>" +
                "<asset uaid='101' name='Pier 1' class='Pier'><assetLocation><attribute type='status' value='Active'/></assetLocation></asset>" +
                "</constituents></asset></assets>");
            // Status allows only Active or Retired, which is why Broken is refused later, and
            // height is a numAttr, which is why 12.5 loads as a decimal.
            File.WriteAllLines(Path.Combine(dir, "definitions.csv"), new[] { "code,name,group,dataType,writeMode,values",
                "name,Name,General,strAttr,Root,", "status,Status,General,strAttr,Properties,Active|Retired", "height,Height,Size,numAttr,Properties," });
            // Binding port 0 lets the system pick a free loopback port, and the listener is
            // stopped at once so the stub can bind that port itself.
            var free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            string url = $"http://127.0.0.1:{((IPEndPoint)free.LocalEndpoint).Port}/";
            free.Stop();
            // IsBackground keeps the server thread from holding the test process open once the
            // tests end.
            new Thread(() => AimsServer.Program.Main(new[] { url, assets, Path.Combine(dir, "definitions.csv"), "--login", "surveyor:secret" })) { IsBackground = true }.Start();
            // Waits until the server takes connections.
            SpinWait.SpinUntil(() => { try { using (new TcpClient("127.0.0.1", new Uri(url).Port)) return true; } catch (SocketException) { return false; } }, 10000);
            return url;
        }

        /// <summary>
        /// The password is not in the XML but set on the source object, so a wrong one is only
        /// noticed at the first Refresh. Item 100 makes the bridge the root.
        /// </summary>
        private static AIMSDataView LoadView(string password, out string assetsFile)
        {
            var doc = new XmlDocument();
            doc.LoadXml($"<SensDataSource SourceType='DalbeTraAIMSDataSource.AIMSDataSource' Name='AIMS' Login='surveyor' ServerAddress='{StartServer(out assetsFile)}' ApiVersion='v1'><DataViews>" +
                "<SensDataView ViewType='DalbeTraAIMSDataSource.AIMSDataView' Name='Bridge' Item='100' MaxLevel='5' AutoRefreshParameter='False'>" +
                "<CallParameters><UrlParameter Name='expandConstituents' Value='true'/></CallParameters></SensDataView></DataViews></SensDataSource>");
            var source = new AIMSDataSource { Password = password };
            source.LoadXmlElement(doc.DocumentElement);
            return (AIMSDataView)source.DataViews[0];
        }

        private static DataRow Row(AIMSDataView view, string uaid) => view.BaseTable.Rows.Cast<DataRow>().Single(r => r.Field<string>("uaid") == uaid);

        /// <summary>
        /// An exception thrown inside EditRowsData reaches the caller wrapped in a
        /// TargetInvocationException.
        /// </summary>
        private static void Edit(AIMSDataView view, string uaid, string column, object value)
        {
            var form = new SensForm(view, column);
            form.Fields[0].Value = value;
            view.ValidateForm(form);
            typeof(AIMSDataView).GetMethod("EditRowsData", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(view, new object[] { new[] { Row(view, uaid) }, form, "surveyor", DateTime.Now });
        }

        [Fact]
        public void LoadsTheAssetTreeWithTypedAttributes()
        {
            var view = LoadView("secret", out _);
            view.Refresh(RefreshReason.User);

            Assert.Equal(new[] { "100", "101" }, view.BaseTable.Rows.Cast<DataRow>().Select(r => r.Field<string>("uaid")));
            DataRow pier = Row(view, "101");
            // The pier names the bridge as both its primary and its parent asset, one level below
            // it, and these values are strings.
            Assert.Equal(new object[] { "Pier 1", "Active", "100", "100", "1" }, new[] { NAME, STATUS, "primaryUaid", "parentUaid", "level" }.Select(c => pier[c]));
            Assert.Equal(12.5m, Row(view, "100")[HEIGHT]);
            Assert.Equal("E-1", Row(view, "100")["elementID"]);
        }

        [Fact]
        public void EditsArePostedBackWithinTheAllowedValues()
        {
            var view = LoadView("secret", out string assetsFile);
            view.Refresh(RefreshReason.User);
            Edit(view, "101", STATUS, "Retired");
            Edit(view, "101", NAME, "Pier One");
            // The exception type is left open; only its message, which must quote the refused
            // value, is checked.
            Assert.Contains("'Broken'", Assert.ThrowsAny<Exception>(() => Edit(view, "101", STATUS, "Broken")).Message);
            string message = null;
            Assert.False(view.CanEditColumn("class", ref message));

            // Reloading from the server shows that the edits were posted back and not only changed
            // in the local rows.
            view.Refresh(RefreshReason.User);
            Assert.Equal(new object[] { "Pier One", "Retired" }, new[] { NAME, STATUS }.Select(c => Row(view, "101")[c]));
            Assert.Contains("name=\"Pier One\"", File.ReadAllText(assetsFile));
        }

        [Fact]
        public void CreatesAnAssetUnderItsParent()
        {
            var view = LoadView("secret", out _);
            view.Refresh(RefreshReason.User);
            Actionable create = ((IActionables)view).Actionables.Single();
            // Loading the arguments from the pier's row makes the new asset its sibling, with
            // parent 100 and class Pier, as the last check expects.
            create.LoadArguments(true, Row(view, "101"), null, true);
            create.Argument("modelElementID").Value = "E-9";
            create.Argument("name").Value = "Pier 2";
            create.ExecuteAction();

            view.Refresh(RefreshReason.RecordsAdded);
            DataRow created = view.BaseTable.Rows.Cast<DataRow>().Single(r => (string)r[NAME] == "Pier 2");
            Assert.Equal(new object[] { "100", "Pier", "E-9" }, new[] { "parentUaid", "class", "elementID" }.Select(c => created[c]));
        }

        [Fact]
        public void ABadLoginIsRefused()
        {
            // The wrong password passes the load and is only refused when Refresh first contacts
            // the server.
            var view = LoadView("wrong", out _);
            var ex = Assert.ThrowsAny<Exception>(() => view.Refresh(RefreshReason.User));
            Assert.Contains("Authentication failed", ex.Message);
        }
    }
}
