/*
 * Checks the text CsvFormatter builds for a row under two settings: comma fields with a doubled
 * quote, and semicolon fields with a backslash escape and a single-quote quote.
 */
using welsarel.common.csv;
using Xunit;

namespace flipstatpro.Tests
{
  public class CsvFormatterTests
  {
    [Fact]
    public void PlainValuesAreJoinedAndOnlyValuesThatNeedItAreQuotedWithQuotesDoubled()
    {
      var csv = new CsvFormatter(',', '"', '"');

      // A null value becomes an empty field and true prints as True.
      Assert.Equal("12,1234.5,True,,\"say \"\"hi\"\"\"", csv.format(new object[] { 12, 1234.5, true, null, "say \"hi\"" }));
      Assert.Equal("\"a,b\",\"two\nlines\"", csv.format(new object[] { "a,b", "two\nlines" }));
    }

    [Fact]
    public void AnEscapeOtherThanTheQuoteEscapesQuotesAndItselfUnderTheConfiguredDelimiter()
    {
      var csv = new CsvFormatter(';', '\\', '\'');

      // "a,b" needs no quotes under ";", while the backslash in c:\x is doubled and the value
      // quoted.
      Assert.Equal("a,b;'it\\'s';'c:\\\\x'", csv.format(new object[] { "a,b", "it's", "c:\\x" }));
    }
  }
}
