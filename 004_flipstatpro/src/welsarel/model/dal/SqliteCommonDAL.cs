/*
 * Each call borrows one pooled connection, runs one command and gives the connection back in
 * finally, even when the command throws. Subclasses supply the table name, the key column and new
 * empty entities. Reads fill each entity column by column through setValue; writes pair fields()
 * and fieldValues() by index.
 */
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using NLog;
using welsarel.common.pool;
using welsarel.model.entity;
using welsarel.utils;

namespace welsarel.model.dal
{
    /// <summary>
    /// Reads and writes the entities of one table through pooled connections. Column names come
    /// from the entity's fields(); every value is passed as a parameter.
    /// </summary>
    public abstract class SqliteCommonDAL<K, E> where E : IEntity<K>
    {
        private static Logger logger = TLogger.getLogger("SqliteCommonDAL");
        private ObjectPool<SQLiteConnection> _pool;

        protected SqliteCommonDAL(ObjectPool<SQLiteConnection> pool)
        {
            _pool = pool;
        }

        protected abstract E createEntity();

        public abstract string pkField();

        public abstract string table();

        /// <summary>
        /// One page of rows in key order, e.g. page 3 of 10 gives rows 21 to 30.
        /// </summary>
        public List<E> select(EntityFilter filter)
        {
            SQLiteConnection connection = _pool.borrow();
            try
            {
                using (SQLiteCommand command = connection.CreateCommand())
                {
                    // Table and key names come from the subclass and are formatted into the SQL
                    // text; only the limit and the offset are parameters.
                    command.CommandText = string.Format("SELECT * FROM {0} ORDER BY {1} LIMIT @limit OFFSET @offset", table(), pkField());
                    command.Parameters.AddWithValue("@limit", filter.Count);
                    // Page 3 with a count of 10 gives offset 20, i.e. rows 21 to 30, and page 1
                    // gives offset 0. The cast to long keeps the product from overflowing int.
                    command.Parameters.AddWithValue("@offset", (long)(filter.Page - 1) * filter.Count);
                    List<E> result = new List<E>();
                    using (SQLiteDataReader reader = command.ExecuteReader())
                    {
                        while (reader.Read())
                        {
                            E entity = createEntity();
                            for (int i = 0; i < reader.FieldCount; i++)
                                entity.setValue(reader.GetName(i), reader.IsDBNull(i) ? null : reader.GetValue(i));
                            result.Add(entity);
                        }
                    }
                    return result;
                }
            }
            finally
            {
                _pool.release(connection);
            }
        }

        /// <summary>
        /// All rows of the table; the filter's page does not limit it.
        /// </summary>
        public int count(EntityFilter filter)
        {
            return Convert.ToInt32(scalar(string.Format("SELECT COUNT(*) FROM {0}", table()), null));
        }

        public bool exist(K key)
        {
            // ExecuteScalar gives null when no row matches, so any returned row means the key
            // exists.
            return scalar(string.Format("SELECT 1 FROM {0} WHERE {1} = @key", table(), pkField()), key) != null;
        }

        /// <summary>
        /// Adds the entity, or replaces the row with its key. False when the database refuses it.
        /// </summary>
        public bool insertOrReplace(E entity)
        {
            string[] fields = entity.fields();
            // fields() and fieldValues() must list the same columns in the same order; @p0, @p1
            // and so on bind them by position.
            object[] values = entity.fieldValues();
            SQLiteConnection connection = _pool.borrow();
            try
            {
                using (SQLiteCommand command = connection.CreateCommand())
                {
                    string[] names = new string[fields.Length];
                    for (int i = 0; i < fields.Length; i++)
                    {
                        names[i] = "@p" + i;
                        command.Parameters.AddWithValue(names[i], values[i]);
                    }
                    command.CommandText = string.Format("INSERT OR REPLACE INTO {0} ({1}) VALUES ({2})", table(), string.Join(",", fields), string.Join(",", names));
                    // INSERT OR REPLACE on a key that already exists deletes the old row and
                    // inserts the new one, so the call still reports success.
                    return command.ExecuteNonQuery() > 0;
                }
            }
            catch (SQLiteException e)
            {
                // Only SQLiteException is logged and turned into false; any other exception passes
                // to the caller after the connection is released.
                logger.Error("insertOrReplace(" + entity.pkValue() + "): " + e.Message);
                return false;
            }
            finally
            {
                _pool.release(connection);
            }
        }

        private object scalar(string sql, object key)
        {
            SQLiteConnection connection = _pool.borrow();
            try
            {
                using (SQLiteCommand command = connection.CreateCommand())
                {
                    command.CommandText = sql;
                    command.Parameters.AddWithValue("@key", key);
                    return command.ExecuteScalar();
                }
            }
            finally
            {
                _pool.release(connection);
            }
        }
    }
}
