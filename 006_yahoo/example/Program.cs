/*
 * Sorts a list by a custom comparison, shows each duplicate policy of a sorted list, and raises a
 * profile change through a changing handler that may cancel it and a changed handler that reports it.
 */
using System;

namespace yahoo.Example {
	class Program {
		/// <summary>
		/// Raised with a null sender: Changing before a value is stored, where a handler may cancel
		/// it, and Changed after.
		/// </summary>
		static event ProfileChangingHandler Changing;
		static event ProfileChangedHandler Changed;
		/// <summary>
		/// Unsorted, so SetValue appends; setting the same entry twice adds a second line, and
		/// Values still returns the first.
		/// </summary>
		static TStringList profile = new TStringList();

		static void Main(string[] args) {
			TStringList list = new TStringList();
			list.DelimitedText = "pear,fig,banana,kiwi,\"passion fruit\"";
			list.CustomSort((l, i, j) => l[i].Length - l[j].Length);
			Console.WriteLine("sorted by length: " + list.DelimitedText);

			foreach (TDuplicates policy in Enum.GetValues(typeof(TDuplicates))) {
				TStringList sorted = new TStringList();
				sorted.Sorted = true;
				sorted.Duplicates = policy;
				try {
					// Under Error the second fig throws after fig and apple are in, so apple,fig
					// is printed after the message.
					foreach (string s in new[] { "fig", "apple", "fig" }) sorted.Add(s);
				} catch (InvalidOperationException e) {
					Console.Write("(" + e.Message + ") ");
				}
				Console.WriteLine(policy + ": " + sorted.DelimitedText);
			}

			// Only the section "locked" is refused.
			Changing += (sender, e) => e.Cancel = e.Section == "locked";
			Changed += (sender, e) => Console.WriteLine("changed: " + e.ChangeType + " [" + e.Section + "] " + e.Entry + "=" + e.Value);
			SetValue("window", "width", 640);
			SetValue("locked", "width", 800);
			Console.WriteLine("profile: " + profile.DelimitedText + "; window/width = " + profile.Values("window/width"));
		}

		static void SetValue(string section, string entry, object value) {
			ProfileChangingArgs changing = new ProfileChangingArgs(ProfileChangeType.SetValue, section, entry, value);
			Changing?.Invoke(null, changing);
			if (changing.Cancel) {
				Console.WriteLine("cancelled: [" + section + "] " + entry + "=" + value);
				return;
			}
			// Stored as "section/entry", the separator and the value, so Values("window/width")
			// finds "640"; a cancelled change never gets here and raises no Changed.
			profile.Add(section + "/" + entry + profile.NameValueSeparator + value);
			Changed?.Invoke(null, new ProfileChangedArgs(ProfileChangeType.SetValue, section, entry, value));
		}
	}
}
