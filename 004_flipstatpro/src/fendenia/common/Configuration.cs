/*
 * Loads the application settings from an INI file next to the executable into one shared instance,
 * exposes them as plain read-write properties, and writes them back when asked. Each setting sits
 * in the section named by GetType().Name, under a key equal to its backing field's name. Every
 * read in the constructor passes a default for that key. Setting a property changes only memory;
 * apply is the only method that writes values back to the INI object.
 */
using System;
using System.Windows.Forms;
using welsarel.common;
using welsarel.utils;

namespace fendenia.common
{
    public class Configuration
    {
        private const string CONF_FILE = "configuration.ini";

        public static Configuration instance = new Configuration();

        public const string DB_FILE_NAME = "flippa.db";

        /// <summary>
        /// One generator per instance feeds getDelay, so successive calls draw from a single
        /// sequence.
        /// </summary>
        private Random _rnd;


        private INIFile _configFile;

        private string _databaseFile;

        private int _connectionPool;

        private int _minDelay;

        private int _maxDelay;

        private bool _updateListing;

        private char _csvEscapeChar;

        private char _csvQuoteChar;

        private char _csvDelimiterChar;

        private Configuration()
        {
            _rnd = new Random();
            // Application.StartupPath is the folder of the executable, so the file is found
            // whatever the current working directory is.
            _configFile = new INIFile(System.IO.Path.Combine(Application.StartupPath, CONF_FILE));

            // GetType().Name evaluates to "Configuration" here, so every key lives in that
            // section; renaming the class would point all lookups at a different section.
            ConnectionPool = _configFile.getInt32(GetType().Name, "_connectionPool", 4);
            DatabaseFile = _configFile.getString(GetType().Name, "_databaseFile", DB_FILE_NAME, 255);
            MinDelay = _configFile.getInt32(GetType().Name, "_minDelay", 0);
            MaxDelay = _configFile.getInt32(GetType().Name, "_maxDelay", 5);
            UpdateListing = _configFile.getBoolean(GetType().Name, "_updateListing", false);
            // Only the first character of each stored string is kept. The escape and quote
            // characters both default to a double quote, and the delimiter defaults to a comma.
            CsvEscapeChar = _configFile.getString(GetType().Name, "_csvEscapeChar", "\"", 255)[0];
            CsvQuoteChar = _configFile.getString(GetType().Name, "_csvQuoteChar", "\"", 255)[0];
            CsvDelimiterChar = _configFile.getString(GetType().Name, "_csvDelimiterChar", ",", 255)[0];
        }

        /// <summary>
        /// Writes each current value back under the same section and keys the constructor reads.
        /// Each char is turned into a one-character string by concatenating it with an empty
        /// string.
        /// </summary>
        public void apply()
        {
            _configFile.putInt32(GetType().Name, "_connectionPool", _connectionPool);
            _configFile.putString(GetType().Name, "_databaseFile", _databaseFile);
            _configFile.putInt32(GetType().Name, "_minDelay", _minDelay);
            _configFile.putInt32(GetType().Name, "_maxDelay", _maxDelay);
            _configFile.putBoolean(GetType().Name, "_updateListing", _updateListing);
            _configFile.putString(GetType().Name, "_csvEscapeChar", _csvEscapeChar + "");
            _configFile.putString(GetType().Name, "_csvQuoteChar", _csvQuoteChar + "");
            _configFile.putString(GetType().Name, "_csvDelimiterChar", _csvDelimiterChar + "");

        }

        /// <summary>
        /// Random.Next excludes its upper bound, so the defaults 0 and 5 give 0 to 4. Equal bounds
        /// return MinDelay, and a MaxDelay below MinDelay throws ArgumentOutOfRangeException.
        /// </summary>
        public int getDelay()
        {
            return _rnd.Next(_minDelay, _maxDelay);
        }

        public char CsvEscapeChar
        {
            get { return _csvEscapeChar; }
            set { _csvEscapeChar = value; }
        }

        public char CsvQuoteChar
        {
            get { return _csvQuoteChar; }
            set { _csvQuoteChar = value; }
        }

        public char CsvDelimiterChar
        {
            get { return _csvDelimiterChar; }
            set { _csvDelimiterChar = value; }
        }

        public int ConnectionPool
        {
            get { return _connectionPool; }
            set { _connectionPool = value; }
        }

        public string DatabaseFile
        {
            get { return _databaseFile; }
            set { _databaseFile = value; }
        }

        public int MinDelay
        {
            get { return _minDelay; }
            set { _minDelay = value; }
        }

        public int MaxDelay
        {
            get { return _maxDelay; }
            set { _maxDelay = value; }
        }

        public bool UpdateListing
        {
            get { return _updateListing; }
            set { _updateListing = value; }
        }
    }
}
