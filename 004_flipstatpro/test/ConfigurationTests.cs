using System;
using fendenia.common;
using Xunit;

namespace flipstatpro.Tests
{
  public class ConfigurationTests
  {
    [Fact]
    public void ApplyWritesTheSettingsThatTheNextStartLoads()
    {
      Configuration conf = Configuration.instance;
      var old = new object[] { conf.MinDelay, conf.MaxDelay, conf.UpdateListing, conf.CsvDelimiterChar, conf.CsvQuoteChar, conf.CsvEscapeChar };
      try
      {
        conf.MinDelay = 7;
        conf.MaxDelay = 900;
        conf.UpdateListing = !(bool)old[2];
        conf.CsvDelimiterChar = '|';
        conf.CsvQuoteChar = '\'';
        conf.CsvEscapeChar = '\\';
        conf.apply();

        // A second instance reads the file as the program does when it starts again.
        var loaded = (Configuration)Activator.CreateInstance(typeof(Configuration), true);

        Assert.Equal(new object[] { 7, 900, !(bool)old[2], '|', '\'', '\\', conf.DatabaseFile, conf.ConnectionPool },
          new object[] { loaded.MinDelay, loaded.MaxDelay, loaded.UpdateListing, loaded.CsvDelimiterChar, loaded.CsvQuoteChar,
            loaded.CsvEscapeChar, loaded.DatabaseFile, loaded.ConnectionPool });
      }
      finally
      {
        conf.MinDelay = (int)old[0];
        conf.MaxDelay = (int)old[1];
        conf.UpdateListing = (bool)old[2];
        conf.CsvDelimiterChar = (char)old[3];
        conf.CsvQuoteChar = (char)old[4];
        conf.CsvEscapeChar = (char)old[5];
        conf.apply();
      }
    }
  }
}
