/*
 * Each get opens and scans the file, and each put reads the whole file, edits its list of lines
 * and writes them all back. Section and key names match without regard to case. A value is
 * whatever follows the first '=' on its line.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace welsarel.common
{
    /// <summary>
    /// Reads and writes "key=value" lines under "[section]" headers. Every get reads the file and
    /// every put rewrites it; a missing file, section or key gives the default.
    /// </summary>
    public class INIFile
    {
        private string _path;

        public INIFile(string path)
        {
            _path = path;
        }

        /// <summary>
        /// At most size - 1 characters are returned, as from a buffer of that size.
        /// </summary>
        public string getString(string section, string key, string defaultValue, int size)
        {
            string value = read(section, key) ?? defaultValue;
            // With size 5, "abcdefg" gives "abcd" and "abc" is returned whole; with a size of 0 or
            // less the result is "".
            return value.Length < size ? value : value.Substring(0, Math.Max(0, size - 1));
        }

        public int getInt32(string section, string key, int defaultValue)
        {
            int value;
            // A missing key gives null, which TryParse rejects, so the default is returned.
            return int.TryParse(read(section, key), out value) ? value : defaultValue;
        }

        public bool getBoolean(string section, string key, bool defaultValue)
        {
            bool value;
            return bool.TryParse(read(section, key), out value) ? value : defaultValue;
        }

        public void putString(string section, string key, string value)
        {
            List<string> lines = File.Exists(_path) ? new List<string>(File.ReadAllLines(_path)) : new List<string>();
            int at = find(lines, section, key);
            if (at >= 0)
            {
                // The whole line is rewritten as key=value, so any spacing around '=' is lost.
                lines[at] = key + "=" + value;
            }
            else
            {
                // If the section is missing, its header is appended at the end of the file and the
                // key goes right after it.
                int header = lines.FindIndex(l => l.Trim().Equals("[" + section + "]", StringComparison.OrdinalIgnoreCase));
                if (header < 0)
                {
                    lines.Add("[" + section + "]");
                    header = lines.Count - 1;
                }
                int end = header + 1;
                // The key goes in just before the next header, after any blank or other lines at
                // the end of the section.
                while (end < lines.Count && !lines[end].Trim().StartsWith("["))
                    ++end;
                lines.Insert(end, key + "=" + value);
            }
            File.WriteAllLines(_path, lines);
        }

        public void putInt32(string section, string key, int value)
        {
            putString(section, key, value.ToString());
        }

        public void putBoolean(string section, string key, bool value)
        {
            putString(section, key, value.ToString());
        }

        private string read(string section, string key)
        {
            if (!File.Exists(_path))
                return null;
            string[] lines = File.ReadAllLines(_path);
            int at = find(new List<string>(lines), section, key);
            // Only the first '=' splits the line, so "a = b=c" gives "b=c".
            return at < 0 ? null : lines[at].Substring(lines[at].IndexOf('=') + 1).Trim();
        }

        /// <summary>
        /// Index of the key's line inside the section, or -1.
        /// </summary>
        private static int find(List<string> lines, string section, string key)
        {
            // Lines before the first header belong to no section. A line starting with '=' is
            // never a key. When a key appears twice in a section, the first one wins.
            bool inSection = false;
            for (int i = 0; i < lines.Count; i++)
            {
                string line = lines[i].Trim();
                if (line.StartsWith("["))
                    inSection = line.Equals("[" + section + "]", StringComparison.OrdinalIgnoreCase);
                else if (inSection && line.IndexOf('=') > 0
                    && line.Substring(0, line.IndexOf('=')).Trim().Equals(key, StringComparison.OrdinalIgnoreCase))
                    return i;
            }
            return -1;
        }
    }
}
