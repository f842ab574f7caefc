/*
 * Stores an object's public fields in an INI file in the application directory and reads them
 * back, using IniFile with one section named after the object's type. Each field is written as
 * text. Loading parses the text back for string, Int32, Int64, Double, Boolean, Decimal and
 * DateTime fields, and rebuilds string arrays with exactly ten slots. Both directions stop at the
 * first exception and log it. The class also has small helpers to write a whole text file and read
 * one back.
 */
using System;
using System.IO;
using System.Reflection;
using MassiveKeywordListBuilder.Storages;
using MassiveKeywordListBuilder.Util;

namespace MassiveKeywordListBuilder.Util {

	public class KNSerializator {

		public KNSerializator() {
		}

		/// <summary>
		/// Writes every public field of obj under a section named after its type; string arrays are
		/// stored as name0, name1, … and null slots and fields are stored empty.
		/// </summary>
		public void IniSerialize(object obj, string filename) {
			try {
				string path = GetApplicationPath();
				path += filename;
				IniFile iniFile = new IniFile(path);

				// GetFields with no flags returns only public fields, so private fields such as
				// KNSetupStorage.regHddNum are neither saved nor loaded.
				FieldInfo[] fields = obj.GetType().GetFields();
				for(int i = 0; i < fields.Length; i++) {
					if(fields[i].FieldType.ToString().IndexOf("System.String[]") == 0) {
						string[] arr = (string[])fields[i].GetValue(obj) ?? new string[0];
						for(int k = 0; k < arr.Length; k++) {
							// A null slot is written empty, so what an earlier save left there is not read back.
							iniFile.IniWriteValue(obj.GetType().Name.ToString(), fields[i].Name.ToString() + k.ToString(), arr[k] ?? "");
						}
					} else {
						iniFile.IniWriteValue(obj.GetType().Name.ToString(), fields[i].Name, Convert.ToString(fields[i].GetValue(obj)));
					}
				}

			} catch(Exception e) {
				// An exception leaves the keys written so far in the file and the rest unwritten.
				Logger.Log(e, "118dkfgvnfkdg6789f");
			}
		}

		public object IniLoad(object obj, string filename) {

			try {

				string path = GetApplicationPath();
				path += filename;
				IniFile iniFile = new IniFile(path);

				FieldInfo[] fields = obj.GetType().GetFields();
				for(int i = 0; i < fields.Length; i++) {

					if(fields[i].FieldType.ToString().IndexOf("System.String[]") == 0) {
						// Ten slots are always read, whatever length was saved; a missing or empty
						// key leaves its slot null.
						string[] arr = new string[10];
						for(int k = 0; k < arr.Length; k++) {
							arr[k] = iniFile.IniReadValue(obj.GetType().Name.ToString(), fields[i].Name + k.ToString());
						}
						fields[i].SetValue(obj, arr);
					} else {
						string tmp = iniFile.IniReadValue(obj.GetType().Name.ToString(), fields[i].Name);
						// A missing key leaves the field at its current value, so the defaults set
						// in the constructor survive.
						if(tmp != null) {
							// Field types other than the seven checked here are skipped.
							if(fields[i].FieldType.ToString().IndexOf("System.String") == 0) { fields[i].SetValue(obj, tmp); }
							if(fields[i].FieldType.ToString().IndexOf("System.Int32") == 0) { fields[i].SetValue(obj, Convert.ToInt32(tmp)); }
							if(fields[i].FieldType.ToString().IndexOf("System.Int64") == 0) { fields[i].SetValue(obj, Convert.ToInt64(tmp)); }
							if(fields[i].FieldType.ToString().IndexOf("System.Double") == 0) { fields[i].SetValue(obj, Convert.ToDouble(tmp)); }
							if(fields[i].FieldType.ToString().IndexOf("System.Boolean") == 0) { fields[i].SetValue(obj, Convert.ToBoolean(tmp)); }
							if(fields[i].FieldType.ToString().IndexOf("System.Decimal") == 0) { fields[i].SetValue(obj, Convert.ToDecimal(tmp)); }
							if(fields[i].FieldType.ToString().IndexOf("System.DateTime") == 0) { fields[i].SetValue(obj, Convert.ToDateTime(tmp)); }
						}
					}
				}
			} catch(Exception e) {
				// A parse failure stops loading there, so obj comes back partly loaded.
				Logger.Log(e, "119dmnvkcbf57");
			}
			return obj;
		} 

		/// <summary>
		/// Directory of the executing module, ending with a directory separator.
		/// </summary>
		public string GetApplicationPath() {
			// The first module of the executing assembly gives the program's directory.
			Module[] am = System.Reflection.Assembly.GetExecutingAssembly().GetModules();
			string path = Path.GetDirectoryName(am[0].FullyQualifiedName);
			// A separator is appended only when one is missing, so callers can join a file name
			// directly.
			if(path != "") {
				if(path[path.Length - 1] != Path.DirectorySeparatorChar) {
					path += Path.DirectorySeparatorChar;
				}
			}
			return path;
		}

		public void SaveToFile(string path, string content) {
			try {
				if(File.Exists(path)) {
					// The old file is deleted first, so a failed write leaves no file at that
					// path.
					File.Delete(path);
				}
				// StreamWriter writes UTF-8 by default.
				StreamWriter sw = new StreamWriter(File.Create(path));
				sw.Write(content);
				sw.Close();
			} catch(Exception e) {
				Logger.Log(e, "120cmbncvmb56");
			}
		}

		/// <summary>
		/// Returns "" when the file is missing or cannot be read.
		/// </summary>
		public string GetFile(string path) {
			string content = "";
			try {
				if(File.Exists(path)) {
					TextReader sr = new StreamReader(path);
					content = sr.ReadToEnd();
					sr.Close();
				}
			} catch(Exception e) {
				Logger.Log(e, "121kdlgklfgkf68fg");
			}
			return content;
		}




	}

}
