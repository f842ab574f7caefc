/*
 * Carries a profile change to handlers that run before it; a handler sets Cancel to stop it.
 */
namespace yahoo {
	public class ProfileChangingArgs : ProfileChangedArgs {
		private bool cancel;

		public ProfileChangingArgs(ProfileChangeType changeType, string section, string entry, object value)
			: base(changeType, section, entry, value) {
		}

		public bool Cancel {
			get { return cancel; }
			set { cancel = value; }
		}
	}
}
