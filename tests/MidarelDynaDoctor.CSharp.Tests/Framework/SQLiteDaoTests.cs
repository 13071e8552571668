using System.Data;
using System.IO;
using VALRIVIA.Framework.Dao;
using VALRIVIA.Framework.Dao.SQLite;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    public class SQLiteDaoTests
    {
        [Fact]
        public void CommittedRowsStayAndUncommittedRowsRollBack()
        {
            string path = Path.GetTempFileName();
            // As SQLiteAccess opens it: a connection string from the settings and the caller's password.
            var source = new DataSource { ConnectionString = "Data Source=" + path, Password = "unused" };
            try
            {
                using (var connection = new DbConnection(source))
                {
                    connection.Open();
                    using (var command = new DbCommand("CREATE TABLE Client (ID INTEGER, Company TEXT);", connection))
                        command.ExecuteNonQuery();

                    using (DbTransaction committed = connection.BeginTransaction())
                    {
                        Insert(connection, committed, 1, "Contoso");
                        committed.Commit();
                    }
                    using (var rolledBack = new DbTransaction(connection.BeginTransaction()))
                        Insert(connection, rolledBack, 2, "Fabrikam");

                    using (var command = new DbCommand("SELECT * FROM Client ORDER BY ID;", connection))
                    using (var reader = new DataReader(command.ExecuteReader()))
                    {
                        Assert.True(reader.Read());
                        Assert.Equal(1, reader.GetInt32("ID"));
                        Assert.Equal("Contoso", reader.GetString("Company"));
                        Assert.False(reader.Read());
                    }
                    connection.Close();
                    Assert.Equal(ConnectionState.Closed, connection.State);
                }
            }
            finally
            {
                File.Delete(path);
            }
        }

        private static void Insert(DbConnection connection, DbTransaction transaction, int id, string company)
        {
            using (var command = new DbCommand("INSERT INTO Client (ID, Company) VALUES (?, ?);", connection, transaction))
            {
                command.AddParameter(id);
                command.AddParameter(company);
                Assert.Equal(1, command.ExecuteNonQuery());
            }
        }
    }
}
