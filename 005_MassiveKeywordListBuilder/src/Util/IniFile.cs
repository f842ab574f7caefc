/*
 * Reads and writes key=value lines in bracketed sections of a text file in the system default
 * encoding. Values pass through Base64 on the way in and out. Because Base64 output contains no
 * newlines and any '=' it holds comes after the key's '=', stored values cannot break the line
 * format.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.IO;
using System.Collections;

namespace MassiveKeywordListBuilder.Util {
	public class IniFile {
		public string path;

		/// <summary>
		/// Sets key in section, adding either when absent; the other lines are kept as they are.
		/// </summary>
		private static void WritePrivateProfileString(string section, string key, string val, string filePath) {
			// The whole file is read into memory and written back in full on every change.
			ArrayList lines = new ArrayList();
			if(File.Exists(filePath)) { lines.AddRange(File.ReadAllLines(filePath, Encoding.Default)); }
			int insertAt = -1;
			bool inSection = false;
			for(int i = 0; i < lines.Count; i++) {
				string line = ((string)lines[i]).Trim();
				if(line.StartsWith("[") && line.EndsWith("]")) {
					// Section and key names are trimmed and matched without regard to case.
					inSection = String.Compare(line.Substring(1, line.Length - 2).Trim(), section, true) == 0;
					if(inSection) { insertAt = i + 1; }
				} else if(inSection) {
					if(line.IndexOf('=') > 0 && String.Compare(line.Substring(0, line.IndexOf('=')).Trim(), key, true) == 0) {
						// The first matching key is replaced in place with the caller's spelling
						// of the key, and the file is saved at once.
						lines[i] = key + "=" + val;
						File.WriteAllLines(filePath, (string[])lines.ToArray(typeof(string)), Encoding.Default);
						return;
					}
					// Blank lines do not move insertAt, so a new key goes after the last non-blank
					// line of the section. For example, with "[A]", "x=1", "" and "[B]", setting
					// key y in A inserts "y=1" right after "x=1".
					if(line != "") { insertAt = i + 1; }
				}
			}
			// When no section matches, the section header and the key are appended at the end of
			// the file.
			if(insertAt < 0) {
				lines.Add("[" + section + "]");
				insertAt = lines.Count;
			}
			lines.Insert(insertAt, key + "=" + val);
			File.WriteAllLines(filePath, (string[])lines.ToArray(typeof(string)), Encoding.Default);
		}

		/// <summary>
		/// The value of key in section, or def when the file, section or key is missing.
		/// </summary>
		private static string GetPrivateProfileString(string section, string key, string def, string filePath) {
			if(!File.Exists(filePath)) { return def; }
			bool inSection = false;
			// A line whose '=' is the first character is never treated as a key.
			foreach(string rawline in File.ReadAllLines(filePath, Encoding.Default)) {
				string line = rawline.Trim();
				if(line.StartsWith("[") && line.EndsWith("]")) {
					inSection = String.Compare(line.Substring(1, line.Length - 2).Trim(), section, true) == 0;
				} else if(inSection && line.IndexOf('=') > 0 && String.Compare(line.Substring(0, line.IndexOf('=')).Trim(), key, true) == 0) {
					// The value is everything after the first '=', so Base64 padding such as the
					// trailing '=' in "YWI=" is kept.
					return line.Substring(line.IndexOf('=') + 1).Trim();
				}
			}
			return def;
		}

		public IniFile(string INIPath) {
			path = INIPath;
		}

		public void IniWriteValue(string Section, string Key, string Value) {
			// For example "ab" is stored as "YWI=", which is the Base64 of bytes 0x61 0x62.
			Value = Convert.ToBase64String(Encoding.Default.GetBytes(Value));
			WritePrivateProfileString(Section, Key, Value, this.path);
		}

		/// <summary>
		/// Returns null for a missing or empty key.
		/// </summary>
		public string IniReadValue(string Section, string Key) {
			string ret = GetPrivateProfileString(Section, Key, "", this.path);
			// An empty string saved by IniWriteValue encodes to "", so it reads back as null.
			if(ret == "") { return null; }
			// Text that is not valid Base64 throws FormatException.
			return Encoding.Default.GetString(Convert.FromBase64String(ret));
		}
	}
}
