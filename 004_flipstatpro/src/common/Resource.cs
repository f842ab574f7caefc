/*
 * Holds one SQLite connection pool for the whole process. It is built from the configured database
 * file and pool size the first time Resource is used.
 */
using welsarel.common.pool;
using welsarel.model.dal;
using fendenia.common;
using System.Data.SQLite;

namespace flipstatpro.common
{
    public class Resource
    {
        /// <summary>
        /// A static initializer runs once, so the pool reads Configuration.instance only at that
        /// moment; later changes to DatabaseFile or ConnectionPool do not reach it.
        /// </summary>
        private static ObjectPool<SQLiteConnection> _pool = new ObjectPool<SQLiteConnection>(new SqliteFactory(Configuration.instance.DatabaseFile), Configuration.instance.ConnectionPool);

        public static ObjectPool<SQLiteConnection> getPool()
        {
            return _pool;
        }
    }
}
