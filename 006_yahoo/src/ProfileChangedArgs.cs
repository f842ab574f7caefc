/*
 * Carries the kind of profile change, the section, the entry and the new value to handlers
 * that run after the change.
 */
using System;

namespace yahoo {
	public class ProfileChangedArgs : EventArgs {
		private readonly ProfileChangeType changeType;
		private readonly string section;
		private readonly string entry;
		private readonly object value;

		public ProfileChangedArgs(ProfileChangeType changeType, string section, string entry, object value) {
			this.changeType = changeType;
			this.section = section;
			this.entry = entry;
			this.value = value;
		}

		public ProfileChangeType ChangeType {
			get { return changeType; }
		}

		public string Section {
			get { return section; }
		}

		public string Entry {
			get { return entry; }
		}

		public object Value {
			get { return value; }
		}
	}
}
