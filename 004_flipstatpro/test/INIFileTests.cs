/*
 * Checks that INIFile getters return the caller's default when the file does not exist, when a
 * value is not a number, and when a key is absent from a section that exists.
 */
using System;
using System.IO;
using welsarel.common;
using Xunit;

namespace flipstatpro.Tests
{
  public class INIFileTests
  {
    [Fact]
    public void ValuesDefaultWhenMissingOrUnreadable()
    {
      string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".ini");
      var ini = new INIFile(path);
      try
      {
        // The file has not been written yet at this point.
        Assert.Equal(4, ini.getInt32("Configuration", "_connectionPool", 4));
        File.WriteAllLines(path, new[] { "[Configuration]", "_minDelay=x" });
        Assert.Equal(3, ini.getInt32("Configuration", "_minDelay", 3));
        Assert.Equal("flippa.db", ini.getString("Configuration", "_databaseFile", "flippa.db", 255));
      }
      finally
      {
        File.Delete(path);
      }
    }
  }
}
