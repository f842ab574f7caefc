/*
 * Provides one shared data-access object for listings on top of the shared SQLite pool. It
 * supplies the "listing" table name, the ID key column and a factory for empty Listing objects.
 */
using flipstatpro.model.entity;
using System.Data.Common;
using welsarel.model.entity;
using System.Data.SQLite;
using welsarel.model.dal;
using flipstatpro.common;
using welsarel.utils;
using NLog;

namespace flipstatpro.model.dal
{
    public class ListingDAO: SqliteCommonDAL<string, Listing>
    {
        public static ListingDAO instance = new ListingDAO();

        private ListingDAO(): base (Resource.getPool()) {}

        protected override Listing createEntity()
        {
            return new Listing();
        }

        public override string pkField()
        {
            return Listing.F_ID;
        }

        public override string table()
        {
            return "listing";
        }
    }
}
