/*
 * Tests that settings saved through ESCProperties come back on a fresh load, and that departments
 * saved and listed through DepartmentController behave as expected. CoreDatabase, an xUnit
 * collection fixture, creates a uniquely named database through a connection with no catalog, runs
 * each CREATE statement from schema.sql against it, and points the static SQLControllerBase.Conn
 * at it. Dispose drops the database. Tables are not emptied between tests, so rows written by one
 * test are still there for later ones.
 */
using System;
using System.IO;
using SolveTia;
using SolveTia.Exceptions;
using SolveTia.Models;
using SolveTia.SQLControllers;
using Xunit;

namespace SolveTia.Tests
{
    /// <summary>
    /// A database of its own (solvetia_core_test_…) on the test server, with the tables of
    /// schema.sql; SQLControllerBase.Conn points at it while the tests run.
    /// </summary>
    public sealed class CoreDatabase : IDisposable
    {
        public readonly string Name = "solvetia_core_test_" + Guid.NewGuid().ToString("N").Substring(0, 8);
        public readonly DatabaseConnection Conn = new DatabaseConnection();

        public CoreDatabase()
        {
            using (var server = new DatabaseConnection())
            {
                server.Open(ConnectionString(""));
                server.Execute("CREATE DATABASE " + Name);
                server.Close();
            }
            Conn.Open(ConnectionString(Name));
            // schema.sql is split on ';'. Pieces without "CREATE" are skipped, and any text before
            // the first "CREATE" in a piece is dropped, so a semicolon inside one statement would
            // break that statement apart.
            foreach (string sql in File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")).Split(';'))
                if (sql.Contains("CREATE")) Conn.Execute(sql.Substring(sql.IndexOf("CREATE")));
            SQLControllerBase.Conn = Conn;
        }

        private static string ConnectionString(string database)
        {
            // An empty name gives a server-level string with no Initial Catalog, while a database
            // name appends ";Initial Catalog=" plus that name.
            return "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI" + (database.Length > 0 ? ";Initial Catalog=" + database : "");
        }

        public void Dispose()
        {
            Conn.Execute("DROP DATABASE " + Name);
            Conn.Close();
        }
    }

    [CollectionDefinition("core database")]
    public class CoreDatabaseCollection : ICollectionFixture<CoreDatabase> { }

    [Collection("core database")]
    public class CoreTests
    {
        private readonly CoreDatabase m_Db;

        public CoreTests(CoreDatabase db)
        {
            m_Db = db;
        }

        [Fact]
        public void SettingsSavedThroughESCPropertiesComeBackOnAFreshLoad()
        {
            var props = new ESCProperties { ConnectionObject = m_Db.Conn };
            props.ValueStr[ESCPropertiesBase.eProperties.propCompanyName] = "Acme Heating";
            props.ValueBool[ESCPropertiesBase.eProperties.propRecShowPaidBool] = true;
            // The enum is stored as its integer value, which a fresh load reads back through Value
            // as the string "6".
            props.ValueInt[ESCPropertiesBase.eProperties.propAcctPackageInt] = (int)ESCProperties.eAcctPackage.ESCAccounting;
            // set_ValueStr is a second way of writing a string setting, and it is checked
            // alongside the indexer form.
            props.set_ValueStr(ESCPropertiesBase.eProperties.propNetProfitAccount, "3900");
            props.Save();

            var fresh = new ESCProperties { ConnectionObject = m_Db.Conn };
            fresh.Load();
            Assert.Equal("Acme Heating", fresh.Value(ESCPropertiesBase.eProperties.propCompanyName));
            Assert.True(fresh.ValueBool[ESCPropertiesBase.eProperties.propRecShowPaidBool]);
            Assert.Equal("6", fresh.Value(ESCPropertiesBase.eProperties.propAcctPackageInt));
            Assert.Equal("3900", fresh.Value(ESCPropertiesBase.eProperties.propNetProfitAccount));
            // Validate must pass on the freshly loaded settings.
            Assert.True(fresh.Validate());
        }

        [Fact]
        public void DepartmentSavedThroughRecordsetReloadsAndListsByActiveFlag()
        {
            DepartmentController.Add(new DepartmentModel { Dept = "SVC", Desc = "Service", CreditAccount = "4000", Active = true });
            DepartmentController.Add(new DepartmentModel { Dept = "OLD", Desc = "Closed", CreditAccount = "4100", Active = false });

            DepartmentModel loaded = DepartmentController.Load("SVC");
            Assert.Equal("Service", loaded.Desc);
            Assert.Equal("4000", loaded.CreditAccount);
            // A second Add with an existing Dept raises ESCRecordAlreadyExistsException.
            Assert.Throws<ESCRecordAlreadyExistsException>(() =>
                DepartmentController.Add(new DepartmentModel { Dept = "SVC", Desc = "Again", CreditAccount = "4000" }));

            var criteria = new SQLControllerListCriteriaModel();
            // Filtering Active with true as the lower bound excludes OLD, so only SVC is listed.
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.Department_Active, ValueLBound = true });
            Assert.Equal(new[] { "SVC" }, DepartmentController.List(criteria).ConvertAll(d => d.Dept).ToArray());
        }
    }
}
