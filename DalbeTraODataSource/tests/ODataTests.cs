/*
 * Tests the OData source against a stub server that serves a products CSV behind Basic
 * authentication. The server is started once for the whole class through a static field. LoadView
 * builds the source XML in code and sets the password on the object. The tests check column
 * typing, filtering, reloading when an address parameter changes, and refusal of a bad login.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Xml;
using DalbeTra.Api;
using Xunit;

namespace DalbeTraODataSource.Tests
{
    /// <summary>
    /// The OData source against the OData stand-in (stubs/ODataServer), started on a Products.csv made here and asking
    /// for the Basic login ann/s3cret. Without a licence the configuration cannot be changed, so the source and its
    /// view are loaded from project XML.
    /// </summary>
    public class ODataTests
    {
        /// <summary>
        /// A static initializer runs once, so every test shares one server and one CSV, and none of
        /// them changes the data.
        /// </summary>
        private static readonly string ServiceRoot = StartServer();

        private static string StartServer()
        {
            string dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
            // The third product has an empty Price, which must load as DBNull.
            File.WriteAllText(Path.Combine(dir, "Products.csv"),
                "ID,Name,Price,Released,InStock\n1,Bread,2.50,2024-01-02,true\n2,Milk,1.20,2024-02-03,false\n3,Tea,,2024-03-04,true\n");
            // Port 0 makes the system pick a free port, and the listener is stopped so the stub
            // can take it.
            var free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            int port = ((IPEndPoint)free.LocalEndpoint).Port;
            free.Stop();
            string root = $"http://127.0.0.1:{port}/odata/";
            new Thread(() => ODataServer.Program.Main(new[] { root, Path.Combine(dir, "Products.csv"), "--basic", "ann:s3cret" })) { IsBackground = true }.Start();
            // Polls up to 50 times at 100 ms, about five seconds, and returns even if no
            // connection succeeded.
            for (int i = 0; i < 50; i++)
            {
                try { using (new TcpClient("127.0.0.1", port)) break; }
                catch (SocketException) { Thread.Sleep(100); }
            }
            return root;
        }

        private static ODataDataView LoadView(string serviceUrl, string password)
        {
            var doc = new XmlDocument();
            var source = doc.CreateElement("SensDataSource");
            source.SetAttribute("SourceType", typeof(ODataDataSource).FullName);
            source.SetAttribute("Name", "OData");
            source.SetAttribute("Login", "ann");
            source.SetAttribute("AuthenticationModes", "2");
            var view = (XmlElement)source.AppendChild(doc.CreateElement("DataViews")).AppendChild(doc.CreateElement("SensDataView"));
            view.SetAttribute("Name", "Products");
            view.SetAttribute("ServiceUrl", serviceUrl);
            var src = new ODataDataSource { Password = password };
            src.LoadXmlElement(source);
            return (ODataDataView)src.DataViews[0];
        }

        [Fact]
        public void LoadsTheFeedWithColumnsTypedFromTheMetadata()
        {
            // The filter drops Milk, whose InStock is false, and keeps Bread and Tea.
            var view = LoadView(ServiceRoot + "Products?$filter=InStock eq true", "s3cret");
            view.Refresh(RefreshReason.User);

            var table = view.BaseTable;
            // The types come from the service metadata, not from the text of the values.
            Assert.Equal(new[] { typeof(int), typeof(string), typeof(decimal), typeof(DateTime), typeof(bool) }, table.Columns.Cast<DataColumn>().Select(c => c.DataType));
            Assert.Equal(new[] { "Bread", "Tea" }, table.Rows.Cast<DataRow>().Select(r => (string)r["Name"]));
            Assert.Equal(2.50m, table.Rows[0]["Price"]);
            Assert.Equal(DBNull.Value, table.Rows[1]["Price"]);
            Assert.Equal(new DateTime(2024, 3, 4), table.Rows[1]["Released"]);
        }

        [Fact]
        public void ReloadsWhenAParameterOfItsAddressChanges()
        {
            // The {#Product} placeholder is filled from the view's parameters, so with Milk the
            // filter becomes Name eq 'Milk' and returns ID 2.
            var view = LoadView(ServiceRoot + "Products?$filter=Name eq '{#Product}'", "s3cret");
            view.ParametersStore.SetParameter("Product", "Milk");
            view.Refresh(RefreshReason.User);
            Assert.Equal(2, view.BaseTable.Rows[0]["ID"]);

            // There is no Refresh call here: changing the parameter alone must reload the view,
            // leaving only the Tea row with ID 3.
            view.ParametersStore.SetParameter("Product", "Tea");
            Assert.Equal(3, view.BaseTable.Rows.Cast<DataRow>().Single()["ID"]);
        }

        [Fact]
        public void AWrongLoginIsRefused()
        {
            var view = LoadView(ServiceRoot + "Products", "wrong");
            // Throws requires exactly WebException, whose response carries the 401 status. The
            // view must also stay unloaded.
            var ex = Assert.Throws<WebException>(() => view.Refresh(RefreshReason.User));
            Assert.Equal(HttpStatusCode.Unauthorized, ((HttpWebResponse)ex.Response).StatusCode);
            Assert.False(view.DataLoaded);
        }
    }
}
