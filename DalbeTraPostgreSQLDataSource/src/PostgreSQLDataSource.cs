/*
 * Wraps a single PostgreSQL connection as a data source whose server, port and database settings
 * are saved to and loaded from XML attributes. Changing these settings or the login recomputes
 * IsConfigured. Startup builds the connection string and test-opens the connection, and shutdown
 * closes it and empties its pool. Views created by NewView all share this source's Connection.
 * GetDatabasesNames queries the server for its databases and caches the list, keyed by the
 * connection string used for the query.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using System.Data;
using System.Xml;
using System.Runtime.CompilerServices;

using Npgsql;

using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Windows.Forms;
using DalbeTraPostgreSQLDataSource.Properties;

namespace DalbeTraPostgreSQLDataSource
{
    [
    SensDataSource("PostgreSQL", ToolTip = "Connection to PostgreSQL databases.", EmbeddedIcon = "PostgreSQLIcon.png", Categories = new[] { DataSourceCategory.Database }),
    ]
    public class PostgreSQLDataSource : SensDataSource, IUserConfigurable
    {
        // A login and its password, the one mode the source connects with.
        public PostgreSQLDataSource() { EnabledAuthenticationModes.Add(SupportedAuthenticationModes()[0]); }
        // Only one mode exists, so index 0 in the constructor is always this login-and-password
        // mode.
        public override AuthenticationMode[] SupportedAuthenticationModes() => new[] { new AuthenticationMode(0, "Login", UserAuthenticationType.LoginAndPassword) };

        // Created once and shared by every view. Its connection string is set at initialization
        // and cleared at termination.
        private NpgsqlConnection _Connection = new NpgsqlConnection();
        private String _ServerAddress = "localhost";
        private Int32 _Port = 5432;
        private String _Database = null;
        private bool _isConfigured = false;

        // Cached server name for n-length database name read transaction
        private String _DatabaseListServerString = null;
        // Valid only while _DatabaseListServerString equals the current database-less connection
        // string.
        private String[] _DatabasesNames = null;

        // These constants are both the XML attribute names and the property names given to
        // SetProperty, which OnPropertyChanged matches against.
        public const String XML_PGDS_SERVER = "ServerAddress";
        public const String XML_PGDS_PORT = "Port";
        public const String XML_PGDS_DATABASE = "Database";

        public override String Info
        {
            get
            {
                // Example: server localhost, database sales and two views give "Server:
                // localhost\sales, 2 View(s)".
                return string.Format("Server: {0}\\{1}, {2} View(s)", ServerAddress, Database, DataViews.Count);
            }
        }

        public override SensDataView NewView() { return new PostgreSQLDataView(this); }

        public NpgsqlConnection Connection
        {
            get { return this._Connection; }
        }

        protected override void OnSourceInitializing(SensDataSourceEventArgs e)
        {
            base.OnSourceInitializing(e);

            // Check Password to ensure Login success at first launch
            this._Connection.ConnectionString = GetConnectionString(Database);
            // Opens and closes at once only to test the credentials at startup. Any failure is
            // rethrown; a refused password also clears the stored password.
            try
            {
                this._Connection.Open();
                this._Connection.Close();
            }
            catch (Exception ex)
            {
                // Ask for Password
                if (ex is PostgresException pgEx && pgEx.SqlState == PostgresErrorCodes.InvalidPassword) this.Password = "";
                // A bare throw keeps the original stack trace, so initialization fails with the
                // driver's own error.
                throw;
            }
        }

        protected override void OnSourceTerminating(SensDataSourceEventArgs e)
        {
            base.OnSourceTerminating(e);

            // Close Connection
            if (this.Connection != null)
            {
                this.Connection.Close();
                // Called before the connection string is cleared, because Npgsql finds the pool to
                // empty by that string.
                NpgsqlConnection.ClearPool(this.Connection);
                this.Connection.ConnectionString = null;
            }
        }

        public String ServerAddress { get { return this._ServerAddress; } set { base.SetProperty(ref this._ServerAddress, value, PostgreSQLDataSource.XML_PGDS_SERVER); } }
        public Int32 Port { get { return this._Port; } set { base.SetProperty(ref this._Port, value, PostgreSQLDataSource.XML_PGDS_PORT); } }
        public String Database { get { return this._Database; } set { base.SetProperty(ref this._Database, value, PostgreSQLDataSource.XML_PGDS_DATABASE); } }

        public UserControl GetConfigurationControl()
        {
            return new PostgreSQLDataSourceControl(this);
        }

        public bool IsConfigured
        {
            get { return this._isConfigured; }
        }

        protected override void OnPropertyChanged([CallerMemberName]string PropertyName = null)
        {
            base.OnPropertyChanged(PropertyName);

            // Port and password changes do not re-evaluate IsConfigured, since neither is
            // required.
            if (new[] { XML_PGDS_SERVER, XML_PGDS_DATABASE, "Login" }.Contains(PropertyName)) CheckConfigured();
        }
        
        // Only null counts as missing, so an empty server, database or login still reports as
        // configured.
        private void CheckConfigured()
        {
            // Are all parameters filled?
            bool bConfigured =  ServerAddress != null
                                && Database != null
                                && Login != null;

            // Update value
            SetUnlockedProperty(ref this._isConfigured, bConfigured, "IsConfigured");
        }

        private String GetConnectionString(String dbName = null)
        {
            NpgsqlConnectionStringBuilder connstr = new NpgsqlConnectionStringBuilder();
            connstr["Server"] = ServerAddress?.Trim();
            connstr["User Id"] = Login?.Trim();
            // Unlike server and login, the password is passed untrimmed so that spaces in it are
            // kept.
            connstr["Password"] = this._Password;
            // A port of 0 leaves the key unset, so Npgsql's default port applies.
            if (this.Port != 0) connstr["Port"] = Port;
            // Falls back to the "postgres" database so the server can be reached before a database
            // is chosen. Example values: server localhost, login u, password p, port 5432,
            // database postgres.
            if (string.IsNullOrEmpty(dbName)) dbName = "postgres"; // Retro compatibility
            connstr["Database"] = dbName.Trim();
            return connstr.ConnectionString;
        }

        public String[] GetDatabasesNames()
        {
            // The string includes server, port, login and password, so changing any of them
            // invalidates the cache and re-queries on the next call.
            String connectionString = GetConnectionString(); // Without database name!
            if (connectionString != this._DatabaseListServerString)
            {
                // Querying Type Names
                List<string> databasesNames = new List<string>();
                using (NpgsqlConnection connection = new NpgsqlConnection(connectionString))
                {
                    NpgsqlCommand command = new NpgsqlCommand(Resources.GetDatabasesNames, connection);
                    connection.Open();
                    NpgsqlDataReader dr = command.ExecuteReader(CommandBehavior.CloseConnection);
                    while (dr.Read())
                    {
                        // The resource query must return a column named datname, or the indexer
                        // throws.
                        databasesNames.Add(dr["datname"].ToString());
                    }
                }
                // Store
                this._DatabasesNames = databasesNames.ToArray();
                // The key is stored only after a full successful read, so a failed query leaves
                // the previous cache in place.
                this._DatabaseListServerString = connectionString;
            }
            return this._DatabasesNames;
        }

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, String rootName)
        {

            XmlElement rootNode = base.GetXmlNamedElement(xmlDoc, rootName);
            rootNode.SetAttribute(PostgreSQLDataSource.XML_PGDS_SERVER, ServerAddress);
            // Written as a decimal string, which Int32.Parse reads back on load.
            rootNode.SetAttribute(PostgreSQLDataSource.XML_PGDS_PORT, Port.ToString());
            rootNode.SetAttribute(PostgreSQLDataSource.XML_PGDS_DATABASE, Database);
            return rootNode;
        }
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            // Unknown attributes are ignored. Values go through the property setters, so loading
            // raises change notifications and updates IsConfigured.
            foreach (XmlAttribute aAttr in Elt.Attributes)
            {
                switch (aAttr.Name)
                {
                    case PostgreSQLDataSource.XML_PGDS_SERVER:
                        ServerAddress = aAttr.Value;
                        break;
                    case PostgreSQLDataSource.XML_PGDS_PORT:
                        // A non-numeric value throws FormatException and stops the load at this
                        // attribute.
                        Port = Int32.Parse(aAttr.Value);
                        break;
                    case PostgreSQLDataSource.XML_PGDS_DATABASE:
                        Database = aAttr.Value;
                        break;
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
            // The connection is disposed only on explicit disposal, not from a finalizer.
            if (disposing)
                this.Connection?.Dispose();
        }
    }
}
