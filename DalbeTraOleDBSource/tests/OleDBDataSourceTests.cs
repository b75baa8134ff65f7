using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using Xunit;

namespace DalbeTraOleDBSource.Tests
{
    /// <summary>
    /// The OLE DB source as the program opens it, from a project whose source type the
    /// SensDataSourcesProvider finds. OLE DB is not implemented in Mono (a connection cannot even be
    /// created), so the load itself is not run: these tests cover the connection string and query
    /// that the view hands the driver, as saved in the project, and the configuration controls.
    /// </summary>
    public class OleDBDataSourceTests
    {
        private const string CONNECTION = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=people.accdb;";
        private const string QUERY = "SELECT Name, City FROM People WHERE Age > 30";

        private static OleDBDataView Open(string projectPath)
        {
            return (OleDBDataView)new SensDispatcher(null, projectPath).DataNode.GetViews(false).Single();
        }

        private static string DataProject()
        {
            return Path.Combine(Path.GetDirectoryName(typeof(OleDBDataSourceTests).Assembly.Location), "data", "OleDB.bsxp");
        }

        [Fact]
        public void SavesAndReopensTheConnectionAndQuery()
        {
            var creator = SensDataSourcesProvider.Provider.GetSourceInstantiator(typeof(OleDBDataSource).FullName);
            Assert.Equal(new[] { DataSourceCategory.Local, DataSourceCategory.ADO }, creator.Categories);
            var view = Open(DataProject());

            // Saved behind the licence check of Save, as shared files are.
            string copy = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".bsxp");
            typeof(XmlSerializable).GetMethod("SaveAsUnsecured", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(view.ParentDispatcher(), new object[] { copy });
            var reopened = Open(copy);

            Assert.Equal(CONNECTION, reopened.ParentSource.ConnectionString);
            Assert.Equal(QUERY, reopened.SelectQuery);
            Assert.True(reopened.IsConfigured && reopened.ParentSource.IsConfigured);
        }

        [Fact]
        public void ConfigurationControlsShowTheSettings()
        {
            var view = Open(DataProject());
            using (var sourceControl = view.ParentSource.GetConfigurationControl())
            using (var viewControl = view.GetConfigurationControl())
            {
                var connection = (TextBoxCue)sourceControl.Controls.Find("ConnectionStringTB", true).Single();
                Assert.Equal(CONNECTION, connection.Text);
                Assert.StartsWith("Provider=", connection.PlaceHolder);
                Assert.Equal(QUERY, viewControl.Controls.Find("SelectQueryTB", true).Single().Text);
            }
        }
    }
}
