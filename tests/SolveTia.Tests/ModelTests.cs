/*
 * Runs controller round-trip tests against a throwaway SQL Server database. ModelsDatabase creates
 * a database with a random name, runs each CREATE statement from models.sql, and drops the
 * database on dispose. xUnit builds one instance for the whole "models database" collection, and
 * each ModelTests constructor points the static SQLControllerBase.Conn at its connection. Because
 * that connection is static and all tests share one database, test parallelization is turned off
 * for the assembly, and rows one test adds stay visible to the others. The tests save models
 * through the controllers, reload them, and check fields, child rows, filtering, sorting and the
 * not-found error.
 */
using System;
using System.IO;
using System.Linq;
using SolveTia.Exceptions;
using SolveTia.Models;
using SolveTia.SQLControllers;
using Xunit;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace SolveTia.Tests
{
    /// <summary>
    /// A database of its own (solvetia_models_test_…) with the tables of models.sql.
    /// </summary>
    public sealed class ModelsDatabase : IDisposable
    {
        /// <summary>
        /// The "N" format has no hyphens, so the prefix plus 8 hex digits gives a valid unquoted
        /// name for CREATE and DROP DATABASE, and each fixture instance gets a database of its own.
        /// </summary>
        public readonly string Name = "solvetia_models_test_" + Guid.NewGuid().ToString("N").Substring(0, 8);
        /// <summary>
        /// Stays open for the fixture's lifetime; the controllers use it through
        /// SQLControllerBase.Conn, and Dispose uses it to drop the database.
        /// </summary>
        public readonly DatabaseConnection Conn = new DatabaseConnection();

        public ModelsDatabase()
        {
            // A short-lived connection with no Initial Catalog is needed here, because the test
            // database does not exist until CREATE DATABASE has run.
            using (var server = new DatabaseConnection())
            {
                server.Open(ConnectionString(""));
                server.Execute("CREATE DATABASE " + Name);
                server.Close();
            }
            Conn.Open(ConnectionString(Name));
            // Splits the script on ';' and skips any chunk without CREATE, such as the whitespace
            // after the last statement. Any text before the first CREATE in a chunk, like a
            // comment, is cut off. This means the script must not use ';' except between
            // statements.
            foreach (string sql in File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "models.sql")).Split(';'))
                if (sql.Contains("CREATE")) Conn.Execute(sql.Substring(sql.IndexOf("CREATE")));
        }

        private static string ConnectionString(string database)
        {
            // Uses Windows integrated security against the local default instance. An empty name
            // leaves out Initial Catalog, so ConnectionString("") ends at "SSPI" and
            // ConnectionString("x") appends ";Initial Catalog=x".
            return "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI" + (database.Length > 0 ? ";Initial Catalog=" + database : "");
        }

        public void Dispose()
        {
            Conn.Execute("DROP DATABASE " + Name);
            Conn.Close();
        }
    }

    /// <summary>
    /// Registers ModelsDatabase as a collection fixture: xUnit creates it once for every class
    /// marked [Collection("models database")] and disposes it after they have all run.
    /// </summary>
    [CollectionDefinition("models database")]
    public class ModelsDatabaseCollection : ICollectionFixture<ModelsDatabase> { }

    [Collection("models database")]
    public class ModelTests
    {
        /// <summary>
        /// xUnit injects the shared fixture into each test instance, so every test assigns the same
        /// connection to the static field before it runs.
        /// </summary>
        public ModelTests(ModelsDatabase db)
        {
            SQLControllerBase.Conn = db.Conn;
        }

        [Fact]
        public void EmployeeSavedWithChildRowsReloadsTheSameValues()
        {
            var model = new EmployeeModel
            {
                ID = "E101", Name = "Pat Tech", FirstName = "Pat", LastName = "Tech", PayRateForSales = 31.5m,
                IsUnassignedTech = true, MaritalStatus = EmployeeModel.MaritalStatusEnum.Married,
                OverheadMethod = EmployeeModel.OverheadMethodEnum.eOverheadMethodPercent,
                BirthDate = new DateTime(1980, 5, 17)
            };
            // One pay record and one raise are added so that Load can be checked for restoring
            // child rows; Assert.Single below requires exactly one of each.
            model.PayRecords.Add(new EmployeePayModel { PayItemID = "WAGE", PayRate = 22.25m, Allowances = 2 });
            model.Raises.Add(new EmployeeRaiseModel { ListID = "R1", RaiseDate = new DateTime(2020, 1, 2), RaiseAmount = 1.5m, Note = "review" });
            EmployeeController.Add(model);

            EmployeeModel back = EmployeeController.Load("E101");
            Assert.Equal("Pat Tech", back.Name);
            Assert.Equal("Tech", back.LastName);
            Assert.Equal(31.5m, back.PayRateForSales);
            Assert.True(back.IsUnassignedTech);
            Assert.Equal(EmployeeModel.MaritalStatusEnum.Married, back.MaritalStatus);
            Assert.Equal(EmployeeModel.OverheadMethodEnum.eOverheadMethodPercent, back.OverheadMethod);
            Assert.Equal(new DateTime(1980, 5, 17), back.BirthDate);
            Assert.Equal(22.25m, Assert.Single(back.PayRecords).PayRate);
            Assert.Equal("review", Assert.Single(back.Raises).Note);
        }

        [Fact]
        public void DispatchStatusCodeSavedReloadsItsActions()
        {
            // Covers each enum column, the Leave flag and Order, to check that each one maps back
            // to the same value on Load.
            DispatchStatusCodeController.Add(new DispatchStatusCodeModel
            {
                Name = "ONST", DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.SetIfEmpty,
                TimeOn = DispatchStatusCodeModel.TimeOnEnum.Set, TimeOff = DispatchStatusCodeModel.TimeOffEnum.Clear,
                Leave = true, Order = 4, NotifySubject = "On site"
            });

            DispatchStatusCodeModel back = DispatchStatusCodeController.Load("ONST");
            Assert.Equal(DispatchStatusCodeModel.DispatchDateEnum.SetIfEmpty, back.DispatchDate);
            Assert.Equal(DispatchStatusCodeModel.TimeOnEnum.Set, back.TimeOn);
            Assert.Equal(DispatchStatusCodeModel.TimeOffEnum.Clear, back.TimeOff);
            Assert.True(back.Leave);
            Assert.Equal(4, back.Order);
            Assert.Equal("On site", back.NotifySubject);
        }

        [Fact]
        public void TaxCodeKeepsOnlyItsFilledSlotsInOrder()
        {
            var model = new TaxCodeModel { Name = "CITY", Description = "City and state", SalesTax = true };
            model.Items.Add(new TaxItemModel { Name = "State", Account = "2200", Rate = 6m, Material = true });
            // The empty item between State and City must be dropped, so the reloaded Items has two
            // entries and City moves up to index 1.
            model.Items.Add(new TaxItemModel());
            model.Items.Add(new TaxItemModel { Name = "City", Account = "2210", Rate = 1.5m, Labor = true });
            TaxCodeController.Add(model);

            TaxCodeModel back = TaxCodeController.Load("CITY");
            Assert.Equal("City and state", back.Description);
            Assert.Equal(2, back.Items.Count);
            Assert.Equal("State", back.Items[0].Name);
            Assert.True(back.Items[0].Material);
            Assert.Equal("City", back.Items[1].Name);
            Assert.Equal(1.5m, back.Items[1].Rate);
        }

        [Fact]
        public void ListsFilterAndSortOnTheColumnsTheirMembersName()
        {
            // LC is inactive. The expected {LA, LB} means List(false) returns only active tasks
            // ordered by name. The StartsWith filter ignores any other task rows in the shared
            // database.
            foreach (var t in new[] { "LB", "LA", "LC" })
                TaskController.Add(new TaskModel { Name = t, Description = "list " + t, Time = "30", Active = t != "LC" });
            Assert.Equal(new[] { "LA", "LB" }, TaskController.List(false).Select(t => t.Name).Where(n => n.StartsWith("L")));

            foreach (var e in new[] { "L1 Blake", "L2 Avery", "L3 Casey" })
                EmployeeController.Add(new EmployeeModel { ID = e.Substring(0, 2), Name = "List " + e.Substring(3), Active = e[1] != '3' });
            var criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.Employee_Active, ValueLBound = true });
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.Employee_Name, ValueLBound = "List ", CompareMethod = SQLControllerListFilterField.CompareMethodEnum.Partial });
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.Employee_Name });
            // The Active filter removes L3, and the Partial match on "List " leaves out E101 "Pat
            // Tech". Sorting by name puts "List Avery" (L2) before "List Blake" (L1).
            Assert.Equal(new[] { "L2", "L1" }, EmployeeController.List(criteria).Select(e => e.ID));

            // ZONE is added before AREA, so the check below shows List sorts by name rather than
            // insertion order. IndexOf is used instead of a full comparison because CITY from
            // another test may also be in the list.
            TaxCodeController.Add(new TaxCodeModel { Name = "ZONE" });
            TaxCodeController.Add(new TaxCodeModel { Name = "AREA" });
            var codes = TaxCodeController.List().Select(c => c.Name).ToList();
            Assert.True(codes.IndexOf("AREA") < codes.IndexOf("ZONE"));
        }

        [Fact]
        public void LoadingAMissingEmployeeReportsRecordNotFound()
        {
            // Loading a key that was never saved must throw this exception type with the exact
            // message text.
            var e = Assert.Throws<RENBEDORRecordNotFoundException>(() => EmployeeController.Load("NOPE"));
            Assert.Equal("Could not find Employee", e.Message);
        }
    }
}
