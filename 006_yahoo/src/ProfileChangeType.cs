/*
 * Enumerates the kinds of profile change and declares separate handler signatures for
 * ProfileChangingArgs and ProfileChangedArgs.
 */
namespace yahoo {
	public enum ProfileChangeType {
		Name,
		ReadOnly,
		SetValue,
		RemoveEntry,
		RemoveSection,
		Other
	}
	public delegate void ProfileChangedHandler(object sender, ProfileChangedArgs e);
	public delegate void ProfileChangingHandler(object sender, ProfileChangingArgs e);
}
