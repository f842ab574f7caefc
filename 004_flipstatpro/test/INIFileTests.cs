using System;
using System.IO;
using welsarel.common;
using Xunit;

namespace flipstatpro.Tests
{
  public class INIFileTests
  {
    [Fact]
    public void ValuesAreWrittenUnderTheirSectionReadBackAndDefaultWhenMissingOrUnreadable()
    {
      string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".ini");
      var ini = new INIFile(path);
      try
      {
        Assert.Equal(4, ini.getInt32("Configuration", "_connectionPool", 4));
        Assert.Equal("flippa.db", ini.getString("Configuration", "_databaseFile", "flippa.db", 255));

        ini.putInt32("Configuration", "_minDelay", 3);
        ini.putString("Other", "_minDelay", "x");
        ini.putBoolean("Configuration", "_updateListing", true);
        ini.putInt32("Configuration", "_minDelay", 12);
        ini.putString("Configuration", "_csvDelimiterChar", "");

        Assert.Equal(12, ini.getInt32("Configuration", "_minDelay", 0));
        Assert.Equal(0, ini.getInt32("Other", "_minDelay", 0));
        Assert.True(ini.getBoolean("Configuration", "_updateListing", false));
        Assert.Equal("", ini.getString("Configuration", "_csvDelimiterChar", ",", 255));
        Assert.Equal("abc", ini.getString("Other", "missing", "abcdef", 4));
        Assert.Equal(new[] { "[Configuration]", "_minDelay=12", "_updateListing=True", "_csvDelimiterChar=", "[Other]", "_minDelay=x" },
          File.ReadAllLines(path));
      }
      finally
      {
        File.Delete(path);
      }
    }
  }
}
