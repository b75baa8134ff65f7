/*
 * Tests the PostgreSQL source against a live local server. On first use, the static Ready field
 * runs CreateTestData, which recreates a login role, a database it owns and a two-row table.
 * LoadView asserts Ready, builds the source XML in code and sets the password on the object. The
 * tests cover listing databases, loading rows, closing every session on Terminate, a password that
 * holds a semicolon, and refusal of a wrong password.
 */
using System;
using System.Data;
using System.Linq;
using System.Threading;
using System.Xml;
using DalbeTra.Api;
using Npgsql;
using Xunit;

namespace DalbeTraPostgreSQLDataSource.Tests
{
    /// <summary>
    /// The PostgreSQL source against the server on 127.0.0.1:5432, where user postgres has the password "postgres"
    /// (.ci/run sets it). The tests make their own login, database and table. Without a licence the configuration
    /// cannot be changed, so the source and its view are loaded from project XML.
    /// </summary>
    public class PostgreSQLTests
    {
        /// <summary>
        /// This superuser connection goes to the postgres maintenance database, so it can drop and
        /// create dalbetra_test. Its own session is not counted against dalbetra_test.
        /// </summary>
        private const string Admin = "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres;Database=postgres";
        /// <summary>
        /// If CreateTestData throws, the class's static initialization fails, and every test in the
        /// class fails with it.
        /// </summary>
        private static readonly bool Ready = CreateTestData();

        private static bool CreateTestData()
        {
            // The database is dropped before the role that owns it. WITH (FORCE) ends any sessions
            // still open on it, such as those left by an earlier run.
            Execute(Admin, "DROP DATABASE IF EXISTS dalbetra_test WITH (FORCE)", "DROP ROLE IF EXISTS dalbetra_test",
                "CREATE ROLE dalbetra_test LOGIN PASSWORD 'dalbetra'", "CREATE DATABASE dalbetra_test OWNER dalbetra_test");
            // Pooling=false really closes this setup connection, so it cannot show up in
            // pg_stat_activity when the first test counts sessions. The identifiers are quoted to
            // keep their mixed case.
            Execute("Host=127.0.0.1;Username=dalbetra_test;Password=dalbetra;Database=dalbetra_test;Pooling=false",
                "CREATE SCHEMA \"TestSchema\"",
                "CREATE TABLE \"TestSchema\".\"TestTB\" (id int PRIMARY KEY, name text, born date)",
                "INSERT INTO \"TestSchema\".\"TestTB\" VALUES (1, 'Ada', '1815-12-10'), (2, 'Alan', '1912-06-23')");
            return true;
        }

        /// <summary>
        /// All commands run in order on one connection, and the first failing command stops the
        /// rest.
        /// </summary>
        private static void Execute(string connectionString, params string[] commands)
        {
            using (var connection = new NpgsqlConnection(connectionString))
            {
                connection.Open();
                foreach (var sql in commands)
                    using (var command = new NpgsqlCommand(sql, connection)) command.ExecuteNonQuery();
            }
        }

        private static PostgreSQLDataView LoadView(string password, string server = "127.0.0.1")
        {
            Assert.True(Ready);
            var doc = new XmlDocument();
            var source = doc.CreateElement("SensDataSource");
            source.SetAttribute("Name", "PostgreSQL");
            source.SetAttribute("Login", "dalbetra_test");
            source.SetAttribute("ServerAddress", server);
            source.SetAttribute("Port", "5432");
            source.SetAttribute("Database", "dalbetra_test");
            var view = (XmlElement)source.AppendChild(doc.CreateElement("DataViews")).AppendChild(doc.CreateElement("SensDataView"));
            view.SetAttribute("Name", "People");
            // ORDER BY id fixes the row order, so index 1 is always Alan.
            view.SetAttribute("SelectQuery", "SELECT * FROM \"TestSchema\".\"TestTB\" ORDER BY id");
            var src = new PostgreSQLDataSource { Password = password };
            src.LoadXmlElement(source);
            return (PostgreSQLDataView)src.DataViews[0];
        }

        [Fact]
        public void ListsTheDatabasesLoadsTheViewAndClosesItsConnections()
        {
            var view = LoadView("dalbetra");
            Assert.Contains("dalbetra_test", view.ParentSource.GetDatabasesNames());

            view.Refresh(RefreshReason.User);
            Assert.Equal(new[] { "id", "name", "born" }, view.BaseTable.Columns.Cast<DataColumn>().Select(c => c.ColumnName));
            Assert.Equal(new[] { "Ada", "Alan" }, view.BaseTable.Rows.Cast<DataRow>().Select(r => (string)r["name"]));
            Assert.Equal(new DateTime(1912, 6, 23), view.BaseTable.Rows[1]["born"]);

            // The server may take a moment to drop the backends. The sleep sits in the loop's
            // iterator and runs after each check, up to 20 checks at 100 ms. Starting from -1
            // makes sure the loop checks at least once.
            view.ParentSource.Terminate();
            long sessions = -1;
            for (int i = 0; i < 20 && sessions != 0; i++, Thread.Sleep(100))
                using (var connection = new NpgsqlConnection(Admin))
                using (var command = new NpgsqlCommand("SELECT count(*) FROM pg_stat_activity WHERE datname = 'dalbetra_test'", connection))
                {
                    connection.Open();
                    sessions = (long)command.ExecuteScalar();
                }
            Assert.Equal(0, sessions);
        }

        [Fact]
        public void APasswordWithASemicolonConnects()
        {
            Assert.True(Ready);
            // A semicolon separates keywords in a connection string, so the source only connects
            // if the whole password survives the way it builds that string.
            Execute(Admin, "ALTER ROLE dalbetra_test PASSWORD 'dal;betra'");
            try
            {
                // The server as typed, with a trailing blank.
                var view = LoadView("dal;betra", "127.0.0.1 ");
                Assert.Contains("dalbetra_test", view.ParentSource.GetDatabasesNames());
                view.Refresh(RefreshReason.User);
                Assert.Equal(2, view.BaseTable.Rows.Count);
                view.ParentSource.Terminate();
            }
            finally
            {
                // The finally block restores the usual password whether or not the checks passed,
                // so the other tests can still log in.
                Execute(Admin, "ALTER ROLE dalbetra_test PASSWORD 'dalbetra'");
            }
        }

        [Fact]
        public void AWrongPasswordIsRefusedAndForgotten()
        {
            var view = LoadView("wrong");
            // Throws requires exactly PostgresException. Its SqlState tells an invalid password
            // apart from other failures.
            var ex = Assert.Throws<PostgresException>(() => view.Refresh(RefreshReason.User));
            Assert.Equal(PostgresErrorCodes.InvalidPassword, ex.SqlState);
            // After the refusal, the source must drop the stored password, stay uninitialized, and
            // leave the view unloaded.
            Assert.False(view.ParentSource.HasPassword);
            Assert.False(view.ParentSource.IsInitialized);
            Assert.False(view.DataLoaded);
        }
    }
}
