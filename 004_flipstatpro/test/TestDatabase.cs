using System;
using System.Data.SQLite;
using System.IO;
using fendenia.common;

// The program's settings and database are process-wide, so tests run one at a time.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace flipstatpro.Tests
{
  /// <summary>
  /// Points the program's database at a copy of the shipped flippa.db in a temporary folder, once per
  /// run and before ListingDAO opens its pool; clear empties the listing table.
  /// </summary>
  public static class TestDatabase
  {
    public static readonly string File;

    static TestDatabase()
    {
      File = Path.Combine(Path.GetTempPath(), "flipstatpro-test-" + Guid.NewGuid().ToString("N") + ".db");
      System.IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Configuration.DB_FILE_NAME), File);
      Configuration.instance.DatabaseFile = File;
      AppDomain.CurrentDomain.DomainUnload += (s, e) => System.IO.File.Delete(File);
    }

    public static void clear()
    {
      using (var connection = new SQLiteConnection("Data Source=" + File))
      {
        connection.Open();
        using (var command = connection.CreateCommand())
        {
          command.CommandText = "DELETE FROM listing";
          command.ExecuteNonQuery();
        }
      }
    }
  }
}
