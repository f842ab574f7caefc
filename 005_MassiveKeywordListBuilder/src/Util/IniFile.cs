using System;
using System.Text;
using System.Runtime.InteropServices;

namespace MassiveKeywordListBuilder.Util {
	public class IniFile {
		public string path;

		[DllImport("kernel32")]
		private static extern long WritePrivateProfileString(string section, string key, string val, string filePath);

		[DllImport("kernel32")]
		private static extern int GetPrivateProfileString(string section, string key, string def, StringBuilder retVal, int size, string filePath);

		public IniFile(string INIPath) {
			path = INIPath;
		}

		/// <summary>
		/// Values are stored as Base64 of the system default encoding, so any text, including line
		/// breaks and '=' signs, survives the INI format.
		/// </summary>
		public void IniWriteValue(string Section, string Key, string Value) {
			Value = Convert.ToBase64String(Encoding.Default.GetBytes(Value));
			WritePrivateProfileString(Section, Key, Value, this.path);
		}

		/// <summary>
		/// Returns null for a missing or empty key; values longer than 25,500 characters are cut
		/// off and then fail to decode.
		/// </summary>
		public string IniReadValue(string Section, string Key) {
			StringBuilder temp = new StringBuilder(25500);
			GetPrivateProfileString(Section, Key, "", temp, 25500, this.path);
			if(temp.ToString() == "") { return null; }
			string ret = temp.ToString();
			return Encoding.Default.GetString(Convert.FromBase64String(ret));
		}
	}
}
