/*
 * Checks TStringList's duplicate policies on sorted adds, sorting by a caller's compare and by the
 * list's own, quoting of delimited text in both directions, and name=value lookup. The Sorted
 * helper turns sorting on before it sets the policy and adds the items, so every item goes in
 * through the binary-search insert.
 */
using System;
using Xunit;

namespace yahoo.Tests {
	public class TStringListTests {
		static TStringList Sorted(TDuplicates duplicates, params string[] items) {
			TStringList list = new TStringList();
			list.Sorted = true;
			list.Duplicates = duplicates;
			foreach (string s in items) list.Add(s);
			return list;
		}

		[Fact]
		public void DuplicatesIgnoreKeepsOneAcceptAddsErrorThrows() {
			TStringList ignore = Sorted(TDuplicates.Ignore, "fig", "apple");
			// "FIG" equals "fig" ignoring case, so Ignore returns fig's index 1 and keeps the
			// stored lowercase fig.
			Assert.Equal(1, ignore.Add("FIG"));
			Assert.Equal("apple,fig", ignore.DelimitedText);
			Assert.Equal("apple,fig,fig", Sorted(TDuplicates.Accept, "fig", "apple", "fig").DelimitedText);
			TStringList error = Sorted(TDuplicates.Error, "fig");
			Assert.Throws<InvalidOperationException>(() => error.Add("fig"));
			// Error throws before inserting, so only the first fig remains.
			Assert.Equal(1, error.Count);
		}

		[Fact]
		public void CustomSortOrdersByTheCompareOfListAndIndexesAndSortedByTheListsOwn() {
			TStringList list = new TStringList();
			list.DelimitedText = "ccc,a,dddd,bb,eeeee";
			list.CustomSort((l, i, j) => {
				Assert.Same(list, l);
				return l[j].Length - l[i].Length;
			});
			Assert.Equal("eeeee,dddd,ccc,bb,a", list.DelimitedText);
			// Sorted sorts what the list holds by its own compare.
			list.Sorted = true;
			Assert.Equal("a,bb,ccc,dddd,eeeee", list.DelimitedText);
		}

		[Fact]
		public void QuotedDelimitedTextRoundTrips() {
			TStringList list = new TStringList();
			foreach (string s in new[] { "a,b", "two words", "say \"hi\"", "", "plain" }) list.Add(s);
			string text = list.DelimitedText;
			// Items needing quotes are quoted with inner quotes doubled, and the empty item shows
			// as nothing between two commas.
			Assert.Equal("\"a,b\",\"two words\",\"say \"\"hi\"\"\",,plain", text);
			TStringList back = new TStringList();
			back.DelimitedText = text;
			Assert.Equal(5, back.Count);
			Assert.Equal("say \"hi\"", back[2]);
			Assert.Equal(text, back.DelimitedText);
			// Unquoted, a space ends an item, and a trailing delimiter adds an empty one.
			back.DelimitedText = " a b ,c,";
			Assert.Equal("a,b,c,", back.DelimitedText);
		}

		[Fact]
		public void ValuesGivesValueOfNameOrEmpty() {
			TStringList list = new TStringList();
			list.Add("novalue");
			list.Add("width=640=px");
			// The name matches ignoring case, and the value is everything after the first
			// separator.
			Assert.Equal("640=px", list.Values("WIDTH"));
			Assert.Equal("", list.Values("height"));
			Assert.Equal(-1, list.IndexOfName("novalue"));
		}
	}
}
