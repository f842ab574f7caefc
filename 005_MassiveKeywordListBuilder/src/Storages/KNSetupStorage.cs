/*
 * Holds the program settings, with defaults in the field initializers. The constructor stores a
 * machine identifier, made of the computer name followed by the C: volume serial number, and then
 * calls ReInit. ReInit takes a numeric id from the registry value DISID and copies
 * connectionTimeOutTB into connectionTimeout. AddSearchKeyword keeps a history of ten recent
 * searches, with the newest first.
 */
using System;
using System.Windows.Forms;
using MassiveKeywordListBuilder.Util;
using System.Text;
using System.Runtime.InteropServices;

namespace MassiveKeywordListBuilder.Storages {
	[Serializable]
	public class KNSetupStorage {
		/// <summary>
		/// A computed property, so it never changes; the constructor copies it into the version
		/// field.
		/// </summary>
		public string VERSION {
			get {
				return "1.0";
			}
		}

		public string adwordURL = "https://adwords.google.com/select/trafficestimatorsandbox";
		public string proxyServer = "";
		public string proxyPort = "";
		public bool proxyUse = false;
		public string filename = "mkl_settings.ini";
		public static string PROGRAM_NAME = "Massive Keyword List Builder";
		public string userid = "0";
		public string disid = "1";
		public string affid = "0";
		public string programID = "1";
		public int maxThreads = 3;

		/// <summary>
		/// ReInit overwrites this with connectionTimeOutTB, so the initializer value does not last
		/// past construction.
		/// </summary>
		public int connectionTimeout = 15000;
		public string adw_login = "";
		public string adw_pwd = "";
		public string free_adw_id = "";
		public string free_adw_login = "";
		public string free_adw_pwd = "";
		public string regname = "";
		public string regphone = "";
		public string regemail = "";
		public string regaddress = "";
		/// <summary>
		/// Computer name followed by the decimal C: serial, for example a name "PC1" and serial
		/// 1234 give "PC11234"; only the constructor and ResetRegKeys set it.
		/// </summary>
		private string regHddNum = "";
		private string regComputerName = "";
		public string reglicense = "";
		public string reghddnum {
			get {
				return this.regHddNum;
			}
		}
		public string regcomputername {
			get {
				return this.regComputerName;
			}
		}

		public int googlelangindex = 10;
		public int yahoolangindex = 10;
		public int overturelangindex = 0;
		public int msnlangindex = 11;
		public string googlelangstr = "lang_en";
		public string yahoolangstr = "lang_en";
		public string overturelangstr = "us";
		public string msnlangstr = "en";

		public int delayFactorTB = 3000;
		public int delayFreqFactorTB = 18;
		public int connectionTimeOutTB = 25000;
		public string version = "";
		/// <summary>
		/// Ten slots, newest first; AddSearchKeyword relies on this fixed length.
		/// </summary>
		public string[] searchkeywords = new string[10];


		public KNSetupStorage() {
			regHddNum = GetVolumeSerial("C");
			regComputerName = System.Environment.MachineName;
			regHddNum = regComputerName + regHddNum;
			version = VERSION;
			ReInit();
		}

		[DllImport("kernel32.dll")]
		static extern long GetVolumeInformation(string PathName, StringBuilder VolumeNameBuffer, UInt32 VolumeNameSize, ref UInt32 VolumeSerialNumber, ref UInt32 MaximumComponentLength, ref UInt32 FileSystemFlags, StringBuilder FileSystemNameBuffer, UInt32 FileSystemNameSize);

		/// <summary>
		/// Moves an existing entry to the front instead of duplicating it. For example, with
		/// "x","y","z" and seven nulls, adding "y" first shifts the slots after it left, giving
		/// "x","z" and nulls. It then shifts everything right and writes "y" into slot 0, giving
		/// "y","x","z". A keyword that is not yet present drops the oldest entry in slot 9.
		/// </summary>
		public void AddSearchKeyword(string keyword) {
			bool found = false;
			for(int i = 0; i < searchkeywords.Length; i++) {
				if(keyword == searchkeywords[i]) {
					found = true;
				}
				if(found && i + 1 < searchkeywords.Length) {
					searchkeywords[i] = searchkeywords[i + 1];
				}
			}
			for(int i = searchkeywords.Length - 1; i > 0; i--) {
				searchkeywords[i] = searchkeywords[i - 1];
			}
			searchkeywords[0] = keyword;
		}

		public void ReInit() {
			// The key may be missing, in which case disid keeps its "1" default.
			Microsoft.Win32.RegistryKey cu = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\MassiveKeywordListBuilder");
			object disidobj = null;
			if(cu != null) {
				disidobj = cu.GetValue("DISID");
			}
			if(disidobj != null) {
				disid = disidobj.ToString();
				string aid = disid.Replace(".exe", "");
				// A value such as "setup_25.exe" becomes "setup_25" and then ["setup","25"], so
				// disid becomes "25". A value with no underscore keeps the raw registry text,
				// including any ".exe".
				string[] did = aid.Split("_".ToCharArray());
				if(did.Length > 1) {
					disid = did[did.Length - 1];
					try {
						int id = Convert.ToInt32(disid);
						// An id of 0 is raised to 1, and text that is not a number falls back to
						// "1".
						if(id == 0) { id = 1; }
						disid = id.ToString();
					} catch {
						disid = "1";
					}
				}
			}
			connectionTimeout = connectionTimeOutTB;
		}
		public void ResetRegKeys() {
			regHddNum = GetVolumeSerial("C");
			regComputerName = System.Environment.MachineName;
			regHddNum = regComputerName + regHddNum;
		}

		/// <summary>
		/// The return code of GetVolumeInformation is ignored, so a failed call or exception leaves
		/// serNum at 0 and "0" is returned.
		/// </summary>
		public string GetVolumeSerial(string strDriveLetter) {
			UInt32 serNum = 0;
			UInt32 maxCompLen = 0;
			StringBuilder VolLabel = new StringBuilder(256);
			UInt32 VolFlags = 0;
			StringBuilder FSName = new StringBuilder(256);
			// The API takes a root path, so "C" becomes "C:\".
			strDriveLetter += @":\";
			try {
				GetVolumeInformation(strDriveLetter, VolLabel, (UInt32)VolLabel.Capacity, ref serNum, ref maxCompLen, ref VolFlags, FSName, (UInt32)FSName.Capacity);
			} catch {}
			return Convert.ToString(serNum);
		}

	}
}
