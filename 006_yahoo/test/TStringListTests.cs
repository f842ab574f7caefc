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
		public void SortedListInsertsInOrderAndSortsWhatItHeld() {
			TStringList list = new TStringList();
			list.Add("pear");
			list.Add("Apple");
			list.Sorted = true;
			Assert.Equal(1, list.Add("fig"));
			Assert.Equal("Apple,fig,pear", list.DelimitedText);
		}

		[Fact]
		public void DuplicatesIgnoreKeepsOneAcceptAddsErrorThrows() {
			TStringList ignore = Sorted(TDuplicates.Ignore, "fig", "apple");
			Assert.Equal(1, ignore.Add("FIG"));
			Assert.Equal("apple,fig", ignore.DelimitedText);
			Assert.Equal("apple,fig,fig", Sorted(TDuplicates.Accept, "fig", "apple", "fig").DelimitedText);
			TStringList error = Sorted(TDuplicates.Error, "fig");
			Assert.Throws<InvalidOperationException>(() => error.Add("fig"));
			Assert.Equal(1, error.Count);
		}

		[Fact]
		public void CustomSortOrdersByTheCompareOfListAndIndexes() {
			TStringList list = new TStringList();
			list.DelimitedText = "ccc,a,dddd,bb,eeeee";
			list.CustomSort((l, i, j) => {
				Assert.Same(list, l);
				return l[j].Length - l[i].Length;
			});
			Assert.Equal("eeeee,dddd,ccc,bb,a", list.DelimitedText);
		}

		[Fact]
		public void FormattingCharsReadAsDefaultsUntilSet() {
			TStringList list = new TStringList();
			Assert.Equal(new[] { ',', '"', '=' }, new[] { list.Delimiter, list.QuoteChar, list.NameValueSeparator });
			list.Delimiter = ';';
			list.QuoteChar = '\'';
			list.NameValueSeparator = ':';
			list.DelimitedText = "a:1;'b c:it''s';d";
			Assert.Equal("it's", list.Values("B C"));
			Assert.Equal("a:1;'b c:it''s';d", list.DelimitedText);
		}

		[Fact]
		public void QuotedDelimitedTextRoundTrips() {
			TStringList list = new TStringList();
			foreach (string s in new[] { "a,b", "two words", "say \"hi\"", "", "plain" }) list.Add(s);
			string text = list.DelimitedText;
			Assert.Equal("\"a,b\",\"two words\",\"say \"\"hi\"\"\",,plain", text);
			TStringList back = new TStringList();
			back.DelimitedText = text;
			Assert.Equal(5, back.Count);
			Assert.Equal("say \"hi\"", back[2]);
			Assert.Equal(text, back.DelimitedText);
		}

		[Fact]
		public void UnquotedSpaceSplitsAndTrailingDelimiterAddsEmpty() {
			TStringList list = new TStringList();
			list.DelimitedText = " a b ,c,";
			Assert.Equal(4, list.Count);
			Assert.Equal("", list[3]);
		}

		[Fact]
		public void ValuesGivesValueOfNameOrEmpty() {
			TStringList list = new TStringList();
			list.Add("novalue");
			list.Add("width=640=px");
			Assert.Equal("640=px", list.Values("WIDTH"));
			Assert.Equal("", list.Values("height"));
			Assert.Equal(-1, list.IndexOfName("novalue"));
		}

		[Fact]
		public void ChangingHandlerCancelIsSeenByRaiser() {
			ProfileChangingHandler changing = (sender, e) => { };
			changing += (sender, e) => e.Cancel = e.ChangeType == ProfileChangeType.RemoveSection && e.Section == "main";
			ProfileChangingArgs args = new ProfileChangingArgs(ProfileChangeType.RemoveSection, "main", null, null);
			changing(this, args);
			Assert.True(args.Cancel);
			args = new ProfileChangingArgs(ProfileChangeType.SetValue, "main", "width", 1);
			changing(this, args);
			Assert.False(args.Cancel);
		}
	}
}
