/*
 * Integration tests that send SQL Server style statements through DatabaseConnection and Recordset
 * and check what comes back: TOP, bracketed and reserved names, US-format dates, string plus,
 * UPDATE FROM a join, booleans, controller-run procedures, and backup and restore. AdodbDatabase
 * is an xUnit collection fixture, so one database and one open connection serve every test in the
 * collection. Its constructor creates a uniquely named database with an Item table keyed uniquely
 * on Code, and Dispose drops it. Each AdodbTests instance empties Item before its test runs, but
 * tables a test creates and leaves, such as Widget, Signature and FinLedger, remain until the
 * database is dropped.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using SolveTia.SQLControllers;
using Xunit;

namespace SolveTia.Tests
{
    /// <summary>
    /// A database of its own (adodb_test_…) reached through the connection string the program
    /// builds; every statement goes through SolveTia.DatabaseConnection and SolveTia.Recordset into
    /// the ADODB stand-in, which translates the T-SQL for MariaDB.
    /// </summary>
    public sealed class AdodbDatabase : IDisposable
    {
        /// <summary>
        /// Eight hex digits of a new GUID make each fixture's name distinct. The name goes unquoted
        /// into CREATE, DROP and BACKUP statements, so it must stay a plain identifier of letters,
        /// digits and underscores.
        /// </summary>
        public readonly string Name = "adodb_test_" + Guid.NewGuid().ToString("N").Substring(0, 8);
        /// <summary>
        /// The single connection shared by every test in the collection; the constructor opens it
        /// on the new database and Dispose closes it.
        /// </summary>
        public readonly DatabaseConnection Conn = new DatabaseConnection();

        public AdodbDatabase()
        {
            // A server-level connection with no Initial Catalog creates the database, since the
            // database cannot be named as a catalog until it exists; the using block disposes this
            // connection afterwards.
            using (var server = new DatabaseConnection())
            {
                server.Open("Provider=SQLOLEDB.1;Data Source=(local)\\ESC;Integrated Security=SSPI;Persist Security Info=False");
                server.Execute("CREATE DATABASE " + Name);
            }
            Conn.Open("Provider=SQLOLEDB.1;Data Source=(local)\\ESC;Initial Catalog=" + Name + ";Integrated Security=SSPI;Application Name=ESC");
            Conn.Execute("CREATE TABLE dbo.[Item] ([Code] VARCHAR(10) NOT NULL, [Desc] VARCHAR(50) NULL, [Price] DOUBLE PRECISION NULL, "
                + "[Qty] INTEGER NULL, [Added] DATETIME NULL, [Active] SMALLINT NULL, [Job Name] VARCHAR(30) NULL, [Range] VARCHAR(10) NULL, [Notes] TEXT NULL)");
            // Because the index on Code is unique, adding a second Item row with an existing code
            // fails, so each test must use distinct codes within its own run.
            Conn.Execute("CREATE UNIQUE CLUSTERED INDEX [PrimaryKey] ON dbo.[Item] ([Code])");
        }

        public void Dispose()
        {
            // Dropping the database also removes every table, view and column a test left behind,
            // and only then is the shared connection closed.
            Conn.Execute("DROP DATABASE " + Name);
            Conn.Close();
        }
    }

    /// <summary>
    /// xUnit builds one AdodbDatabase for all classes tagged with this collection name, disposes it
    /// after they finish, and does not run those tests in parallel with one another.
    /// </summary>
    [CollectionDefinition("adodb database")]
    public class AdodbDatabaseCollection : ICollectionFixture<AdodbDatabase> { }

    [Collection("adodb database")]
    public class AdodbTests
    {
        private readonly DatabaseConnection m_Conn;
        private readonly AdodbDatabase m_Db;

        /// <summary>
        /// xUnit creates a new instance for each test and passes in the shared fixture, so this
        /// DELETE gives every test an empty Item table on the same connection.
        /// </summary>
        public AdodbTests(AdodbDatabase db)
        {
            m_Db = db;
            m_Conn = db.Conn;
            m_Conn.Execute("DELETE FROM [Item]");
        }

        /// <summary>
        /// Opens an updatable static recordset on the rows matching the code, with the value
        /// escaped by SQLStr for the quoted literal. AddNew then appends a row and Update writes
        /// it. The bool assigned to Active is stored as the smallint -1 or 0, as
        /// BooleansAreSmallintMinusOneAndZero shows.
        /// </summary>
        private void AddItem(string code, string desc, double price, int qty, DateTime added, bool active)
        {
            var rs = new Recordset();
            rs.Open("SELECT * FROM [Item] WHERE [Code] = '" + m_Conn.SQLStr(code) + "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            rs.AddNew();
            rs.Fields["Code"].Value = code;
            rs.Fields["Desc"].Value = desc;
            rs.Fields["Price"].Value = price;
            rs.Fields["Qty"].Value = qty;
            rs.Fields["Added"].Value = added;
            rs.Fields["Active"].Value = active;
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Runs the statement and returns the first column of the current (first) row, closing the
        /// recordset before returning.
        /// </summary>
        private object Scalar(string sql)
        {
            Recordset rs = m_Conn.Execute(sql);
            object v = rs.Fields[0].Value;
            rs.Close();
            return v;
        }

        [Fact]
        public void RowsAddedThroughRecordsetReadBackEditAndDelete()
        {
            // Widget is created inside this test and is not dropped, so it lasts until the fixture
            // drops the database.
            m_Conn.Execute("CREATE TABLE dbo.[Widget] ([Code] VARCHAR(10) NOT NULL, [Desc] VARCHAR(50) NULL, [Price] DOUBLE PRECISION NULL, [Active] SMALLINT NULL, [Notes] TEXT NULL)");
            m_Conn.Execute("CREATE UNIQUE CLUSTERED INDEX [PrimaryKey] ON dbo.[Widget] ([Code])");
            var rs = new Recordset();
            // Code = '' matches no row, which yields an empty updatable recordset (EOF true) used
            // only to add the two rows.
            rs.Open("SELECT * FROM [Widget] WHERE [Code] = ''", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            Assert.True(rs.EOF);
            rs.AddNew();
            rs.Fields["Code"].Value = "A1";
            rs.Fields["Desc"].Value = "Pump";
            rs.Fields["Price"].Value = 12.5;
            rs.Fields["Active"].Value = true;
            rs.Update();
            rs.AddNew();
            rs.Fields["Code"].Value = "B2";
            rs.Fields["Desc"].Value = "Valve";
            rs.Fields["Price"].Value = 40.0;
            rs.Fields["Active"].Value = false;
            rs.Update();
            rs.Close();

            // Price 40.0 beats 12.5, so B2 comes first, and reaching EOF after one MoveNext shows
            // that TOP 1 returned a single row.
            rs.Open("SELECT TOP 1 [Code], [Price] FROM [Widget] ORDER BY [Price] DESC", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            Assert.Equal("B2", (string)rs.Fields["Code"].Value);
            rs.MoveNext();
            Assert.True(rs.EOF);
            rs.Close();

            rs.Open("SELECT * FROM [Widget]", m_Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
            // True is written as -1 and the LIKE wildcard as *. Only A1 ("Pump", active) matches
            // 'p*', so RecordCount is 1 and the Edit changes A1's price. The string "15" is later
            // read back as the double 15.0.
            rs.Filter = "Active = -1 AND Desc LIKE 'p*'";
            Assert.Equal(1, rs.RecordCount);
            rs.Edit();
            rs.Fields["Price"].Value = "15";
            rs.Update();
            // The filter is cleared and then set to Code = 'B2', which leaves B2 as the current
            // row, so Delete removes it.
            rs.Filter = "";
            rs.Filter = "Code = 'B2'";
            rs.Delete();
            rs.Close();

            // Only A1 should remain, with the edited price 15.0 and Active stored as -1.
            rs.Open("SELECT [Code], [Price], [Active] FROM [Widget]", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            Assert.Equal("A1", (string)rs.Fields["Code"].Value);
            Assert.Equal(15.0, (double)rs.Fields["Price"].Value);
            Assert.True(rs.Fields["Active"].Value == -1);
            rs.MoveNext();
            Assert.True(rs.EOF);
            rs.Close();

            // A second row under the key, and a query naming no such column, raise what the callers catch.
            rs.Open("SELECT * FROM [Widget]", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            rs.AddNew();
            rs.Fields["Code"].Value = "A1";
            // A1 already exists, so the unique PrimaryKey index makes Update throw. The message is
            // upper-cased before the check so that case does not matter, and CancelUpdate discards
            // the pending row before Close.
            Exception dup = Assert.ThrowsAny<Exception>(() => rs.Update());
            Assert.Contains("CANNOT INSERT DUPLICATE KEY ROW", dup.Message.ToUpper());
            rs.CancelUpdate();
            rs.Close();
            // A missing column surfaces as a COMException from Execute.
            Assert.Throws<COMException>(() => m_Conn.Execute("SELECT [NoSuchColumn] FROM [Widget]"));
        }

        [Fact]
        public void TopBecomesALimitOfItsOwnQuery()
        {
            AddItem("A", "Pump", 10, 1, DateTime.Today, true);
            AddItem("B", "Pump", 20, 2, DateTime.Today, true);
            AddItem("C", "Valve", 30, 3, DateTime.Today, true);
            // Desc values Pump, Pump and Valve give two distinct values; TOP 5000 cuts nothing, so
            // the count is 2.
            Assert.Equal(2, Scalar("SELECT COUNT(*) FROM (SELECT DISTINCT TOP 5000 [Desc] FROM [Item]) AS T"));
            // TOP 2 of the three codes leaves two rows to count.
            Assert.Equal(2, Scalar("SELECT COUNT(*) AS N FROM (SELECT TOP 2 [Code] FROM [Item] ORDER BY [Code]) AS T"));
            // This covers the parenthesised TOP (1) form: the codes above 'A' in order are B and
            // C, so B is returned.
            Assert.Equal("B", Scalar("SELECT TOP (1) [Code] FROM [Item] WHERE [Code] > 'A' ORDER BY [Code]"));
            // TOP sits in a subquery here: the highest price, 30, belongs to C.
            Assert.Equal("C", Scalar("SELECT [Code] FROM [Item] WHERE [Price] = (SELECT TOP 1 [Price] FROM [Item] ORDER BY [Price] DESC)"));
        }

        [Fact]
        public void BracketedNamesReservedWordsAndUsDatesAreTranslated()
        {
            AddItem("A", "Pump", 10, 1, new DateTime(2024, 1, 2, 9, 30, 0), true);
            AddItem("B", "Valve", 20, 2, new DateTime(2024, 1, 3), true);
            // Range is left unbracketed while Job Name needs brackets for its space; both must
            // resolve to the Item columns.
            m_Conn.Execute("UPDATE dbo.[Item] SET [Job Name] = 'North', Range = 'R1' WHERE [Code] = 'A'");
            // The N'' Unicode prefix on the literal must still match the plain VARCHAR value
            // 'North'.
            Assert.Equal("R1", Scalar("SELECT Range FROM [Item] WHERE [Job Name] = N'North'"));
            // The dates are month first. A, added 2 Jan 2024 at 09:30, falls between midnight and
            // 11:59 PM that day, while B (3 Jan) does not.
            Assert.Equal("A", Scalar("SELECT [Code] FROM [Item] WHERE [Added] BETWEEN '1/2/2024' AND '1/2/2024 11:59 PM'"));
            // '3:04:05 PM' becomes 15:04:05 on 3 January, as the next assertion expects.
            m_Conn.Execute("UPDATE [Item] SET [Added] = '1/3/2024 3:04:05 PM' WHERE [Code] = 'B'");
            Assert.Equal(new DateTime(2024, 1, 3, 15, 4, 5), Scalar("SELECT [Added] FROM [Item] WHERE [Code] = 'B'"));
            // '01/03/2024 12:00:00' is noon on 3 January. Only B, at 15:04:05 that day, is later;
            // A on 2 January is not.
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM [Item] WHERE [Added] > '01/03/2024 12:00:00'"));
        }

        [Fact]
        public void StringPlusConcatenatesTextAndAddsNumbers()
        {
            AddItem("A", "Pump", 10, 2, DateTime.Today, true);
            // With text on both sides, + concatenates: "A" + " " + "Pump".
            Assert.Equal("A Pump", Scalar("SELECT [Code] + ' ' + [Desc] AS [Name] FROM [Item]"));
            // Table-qualified names, including a bracketed column after the dot, are also
            // concatenated.
            Assert.Equal("APump", Scalar("SELECT LTRIM(Item.Code + Item.[Desc]) FROM [Item]"));
            // With numbers on both sides, + adds: Price 10 plus Qty 2 gives the double 12.0.
            Assert.Equal(12.0, Scalar("SELECT [Price] + [Qty] FROM [Item]"));
            // CHARINDEX is 1-based: "um" starts at position 2 in "Pump", and LEN("Pump") is 4.
            Assert.Equal(4, Scalar("SELECT LEN([Desc]) FROM [Item] WHERE CHARINDEX('um', [Desc]) = 2"));
            // The alias = expression form is used here: 10 * 2 + 0.5 = 20.5, returned as a decimal
            // because of the NUMERIC cast.
            Assert.Equal(20.5m, Scalar("SELECT Total = CAST([Price] * 2 + 0.5 AS NUMERIC(10,2)) FROM [Item]"));
        }

        [Fact]
        public void UpdateFromJoinUpdatesTheTargetRows()
        {
            AddItem("A", "Pump", 10, 1, DateTime.Today, true);
            AddItem("B", "Valve", 20, 2, DateTime.Today, true);
            m_Conn.Execute("CREATE TABLE dbo.[Cat] ([Code] VARCHAR(10) NOT NULL, [Desc] VARCHAR(50) NULL)");
            m_Conn.Execute("INSERT INTO [Cat] ([Code], [Desc]) VALUES ('A', 'Big pump')");
            // Cat holds only code A, so the join updates just A: its Desc becomes "Big pump" and
            // its Qty goes from 1 to 2, while B is untouched.
            m_Conn.Execute("UPDATE [Item] SET Item.[Desc] = Cat.[Desc], [Qty] = [Qty] + 1 FROM [Item] INNER JOIN [Cat] ON Item.Code = Cat.Code WHERE Cat.[Desc] <> ''");
            Assert.Equal("Big pump", Scalar("SELECT [Desc] FROM [Item] WHERE [Code] = 'A'"));
            Assert.Equal(2, Scalar("SELECT [Qty] FROM [Item] WHERE [Code] = 'A'"));
            Assert.Equal("Valve", Scalar("SELECT [Desc] FROM [Item] WHERE [Code] = 'B'"));
            m_Conn.Execute("DROP TABLE dbo.[Cat]");
        }

        [Fact]
        public void BooleansAreSmallintMinusOneAndZero()
        {
            AddItem("A", "Pump", 10, 1, DateTime.Today, true);
            AddItem("B", "Valve", 20, 2, DateTime.Today, false);
            var rs = new Recordset();
            // True was stored as -1, so this filter returns only A, and the field reads back as a
            // short of type adSmallInt.
            rs.Open("SELECT [Code], [Active] FROM [Item] WHERE [Active] = -1", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            Assert.Equal("A", (string)rs.Fields["Code"].Value);
            Assert.Equal((short)-1, rs.Fields["Active"].Value);
            Assert.Equal(DataTypeEnum.adSmallInt, rs.Fields["Active"].Type);
            rs.MoveNext();
            Assert.True(rs.EOF);
            rs.Close();
            // Sorted as SQL Server's bit: false before true.
            Assert.Equal("B", Scalar("SELECT TOP 1 [Code] FROM [Item] ORDER BY [Active], [Code]"));
            Assert.Equal("A", Scalar("SELECT TOP 1 I.[Code] FROM [Item] I ORDER BY I.[Active] DESC, [Code]"));
            rs.Open("SELECT * FROM [Item] WHERE [Code] = 'B'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            Assert.True(rs.Fields["Active"].Value == 0);
            // B's stored 0 is changed to true through the recordset, after which both rows hold -1
            // and the count is 2.
            rs.Edit();
            rs.Fields["Active"].Value = true;
            rs.Update();
            rs.Close();
            Assert.Equal(2, Scalar("SELECT COUNT(*) FROM [Item] WHERE [Active] = -1"));
            // A column declared BIT accepts -1 and reads back as the short -1. It is dropped
            // afterwards so that Item has its fixture shape again.
            m_Conn.Execute("ALTER TABLE [Item] ADD [Hold] BIT NULL");
            m_Conn.Execute("UPDATE [Item] SET [Hold] = -1 WHERE [Code] = 'A'");
            Assert.Equal((short)-1, Scalar("SELECT [Hold] FROM [Item] WHERE [Code] = 'A'"));
            m_Conn.Execute("ALTER TABLE [Item] DROP COLUMN [Hold]");
        }

        [Fact]
        public void StoredProceduresRunThroughCommandsWithParameters()
        {
            // The tables the controllers' statements expect are created only for this test and are
            // not dropped.
            m_Conn.Execute("CREATE TABLE dbo.[Signature] ([ID] VARCHAR(36) NOT NULL, [SignatureData] TEXT NULL, [ContractTitle] TEXT NULL, [Contract] TEXT NULL)");
            m_Conn.Execute("CREATE TABLE dbo.[FinLedger] ([EntryID] VARCHAR(36) NOT NULL, [RelatedTransID] VARCHAR(36) NULL, [Amount] DOUBLE PRECISION NULL, [Active] SMALLINT NULL, [Voided] SMALLINT NULL)");
            // The controllers use the static SQLControllerBase.Conn, so it must point at this
            // database before they are called.
            SQLControllerBase.Conn = m_Conn;
            SignatureController.Add(new SignatureModel { ID = "S1", SignatureData = "data", ContractTitle = "Terms" });
            // Modify overwrites the row added just before, and the following Load must see the new
            // SignatureData and Contract.
            SignatureController.Modify(new SignatureModel { ID = "S1", SignatureData = "data2", ContractTitle = "Terms", Contract = "Text" });
            SignatureModel loaded = SignatureController.Load("S1");
            Assert.Equal("data2", loaded.SignatureData);
            Assert.Equal("Text", loaded.Contract);
            SignatureController.Delete("S1");
            // After Delete, Load of the same ID throws ESCRecordNotFoundException instead of
            // returning an empty model.
            Assert.Throws<ESCRecordNotFoundException>(() => SignatureController.Load("S1"));

            m_Conn.Execute("INSERT INTO [FinLedger] ([EntryID], [RelatedTransID], [Amount], [Active], [Voided]) VALUES ('E1', 'M1', -250.5, -1, 0), ('E2', 'M1', 100, -1, -1)");
            // E2 is voided, so the balance is E1's -250.5 alone rather than the sum -150.5, and it
            // is returned as a decimal.
            Assert.Equal(-250.5m, AgreementReserveController.ReserveBalance("M1"));
        }

        [Fact]
        public void BackupIsListedAndRestoredByDatabaseController()
        {
            AddItem("A", "Pump", 10, 1, new DateTime(2024, 5, 6), true);
            m_Conn.Execute("CREATE VIEW dbo.ViewItemNames AS SELECT [Code], [Desc] FROM [Item]");
            // The backup file is named after the database in the temp folder, and WITH INIT
            // overwrites any earlier file of that name.
            string file = Path.Combine(Path.GetTempPath(), m_Db.Name + ".bak");
            m_Conn.Execute("BACKUP DATABASE " + m_Db.Name + " TO DISK = '" + file + "' WITH INIT");
            // The row is deleted after the backup, so finding it again proves the restore brought
            // the data back.
            m_Conn.Execute("DELETE FROM [Item]");
            var sets = DatabaseController.GetBackupFilelist(m_Conn, file);
            Assert.Equal(m_Db.Name, Assert.Single(sets).DatabaseName);
            // Backup set 1, the only set in the file, is restored over the live database; the date
            // '5/6/2024' is read month first as 6 May.
            DatabaseController.RestoreDatabase(m_Conn, m_Db.Name, file, 1);
            Assert.Equal("Pump", Scalar("SELECT [Desc] FROM [Item] WHERE [Added] = '5/6/2024'"));
            Assert.Equal("Pump", Scalar("SELECT [Desc] FROM ViewItemNames"));
            // The view and the backup file are removed so that later tests see only the fixture's
            // schema.
            m_Conn.Execute("DROP VIEW dbo.[ViewItemNames]");
            File.Delete(file);
        }
    }
}
