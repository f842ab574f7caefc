/*
 * Holds a table of user exclusions and a table of default stop words, and saves or loads the whole
 * object with BinaryFormatter. The default table is filled from stop_words.txt in the application
 * directory when the object is built. Loading goes through a binder that accepts only the storage
 * type, Hashtable, string, object[] and string[]. Any other type in the file throws; the error is
 * logged, shown in a message box, and Load returns null.
 */
using System;
using System.IO;
using System.Collections;
using System.Windows.Forms;
using System.Reflection;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using MassiveKeywordListBuilder.Util;

namespace MassiveKeywordListBuilder.Storages {
	[Serializable]
	public class KNExcludeFilterStorage {
		public Hashtable exclList = new Hashtable();
		public bool usedefexcl = true;
		public Hashtable defexclList = new Hashtable();

		/// <summary>
		/// Field initializers run first, so usedefexcl is always true here. BinaryFormatter does
		/// not run this constructor, so a loaded object keeps the tables it had when it was saved.
		/// </summary>
		public KNExcludeFilterStorage() {
			if(usedefexcl) {
				loadDefExclList();
			}
		}
		
		public void loadDefExclList() {
			string filename = new UtilStore().GetApplicationPath() + "stop_words.txt";
			if(File.Exists(filename)) {
				string keys = new UtilStore().GetFile(filename);
				// Carriage returns are removed so that Windows and Unix line endings split the
				// same way.
				keys = keys.Replace("\r", "");
				string[] keywords = keys.Split("\n".ToCharArray());

				for(int i = 0; i < keywords.Length; i++) {
					// Lines are trimmed and blank ones skipped; a word already present is not
					// added again, because Hashtable.Add would throw on a duplicate key.
					if(keywords[i].Trim() != "" && defexclList[keywords[i].Trim()] == null) { defexclList.Add(keywords[i].Trim(), keywords[i].Trim()); }
				}
			}
		}

		/// <summary>
		/// File.Create replaces any existing file; exceptions are not caught here.
		/// </summary>
		public void Save(string filename) {
			Stream stream = File.Create(filename);
			BinaryFormatter bf = new BinaryFormatter();
			bf.Serialize(stream, this);
			stream.Close();
		}

		/// <summary>
		/// Returns a new object and leaves this one unchanged; the result is null when opening or
		/// deserializing fails.
		/// </summary>
		public KNExcludeFilterStorage Load(string filename) {
			KNExcludeFilterStorage storage = null;
			Stream stream = null;
			try {
				stream = File.Open(filename, FileMode.Open);
				BinaryFormatter bf = new BinaryFormatter();
				bf.Binder = new ExcludeFilterBinder();
				storage = (KNExcludeFilterStorage)bf.Deserialize(stream);
			} catch(Exception e) {
				Logger.Log(e, "91shvcdsfds45");
				MessageBox.Show(e.Message, KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
			} finally {
				if(stream != null) {
					stream.Close();
				}
			}
			return storage;
		}

		private sealed class ExcludeFilterBinder : SerializationBinder {
			public override Type BindToType(string assemblyName, string typeName) {
				if(typeName == typeof(KNExcludeFilterStorage).FullName) { return typeof(KNExcludeFilterStorage); }
				if(typeName == typeof(Hashtable).FullName) { return typeof(Hashtable); }
				if(typeName == typeof(string).FullName) { return typeof(string); }
				if(typeName == typeof(object[]).FullName) { return typeof(object[]); }
				if(typeName == typeof(string[]).FullName) { return typeof(string[]); }
				// A type outside the list above stops deserialization at this point.
				throw new SerializationException("Unexpected type in exclude filter file: " + typeName);
			}
		}
	}
}
