using System;
using System.Data.SQLite;
using System.IO;
using welsarel.common.pool;

namespace welsarel.model.dal
{
    /// <summary>
    /// Opens connections to an existing database file; a relative path is taken from the
    /// program's folder. A missing file fails to open rather than being created empty.
    /// </summary>
    public class SqliteFactory : IObjectFactory<SQLiteConnection>
    {
        private string _dbFile;

        public SqliteFactory(string dbFile)
        {
            _dbFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dbFile);
        }

        public SQLiteConnection create()
        {
            SQLiteConnection connection = new SQLiteConnection(new SQLiteConnectionStringBuilder { DataSource = _dbFile, FailIfMissing = true }.ToString());
            connection.Open();
            return connection;
        }
    }
}
