using System;
using System.Globalization;
using System.Text;

namespace welsarel.common.csv
{
    /// <summary>
    /// Formats one CSV line. A value holding the delimiter, the quote, the escape or a line break is
    /// quoted, and each quote or escape inside it is preceded by the escape character; with '"' as
    /// both, a quote is doubled.
    /// </summary>
    public class CsvFormatter
    {
        private char _delimiter;
        private char _escape;
        private char _quote;

        public CsvFormatter(char delimiter, char escape, char quote)
        {
            _delimiter = delimiter;
            _escape = escape;
            _quote = quote;
        }

        public string format(object[] values)
        {
            StringBuilder buff = new StringBuilder();
            for (int i = 0; i < values.Length; i++)
            {
                if (i > 0)
                    buff.Append(_delimiter);
                string value = Convert.ToString(values[i], CultureInfo.InvariantCulture) ?? string.Empty;
                if (value.IndexOfAny(new char[] { _delimiter, _quote, _escape, '\r', '\n' }) < 0)
                {
                    buff.Append(value);
                    continue;
                }
                buff.Append(_quote);
                foreach (char c in value)
                {
                    if (c == _quote || c == _escape)
                        buff.Append(_escape);
                    buff.Append(c);
                }
                buff.Append(_quote);
            }
            return buff.ToString();
        }
    }
}
