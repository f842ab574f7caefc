/*
 * A list of strings that can keep itself sorted, applies a duplicate policy to sorted adds, sorts
 * by a caller's comparison, and reads and writes itself as delimited text or name=value lines.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace yahoo {
	/// <summary>
	/// While Sorted, FList stays in ordinal case-insensitive order, so strings differing only in
	/// case count as duplicates.
	/// </summary>
	public class TStringList {
		private List<string> FList = new List<string>();
		private bool FSorted;
		private TDuplicates FDuplicates;
		/// <summary>
		/// Marks which of Delimiter, QuoteChar and NameValueSeparator were set; an unset one reads
		/// as ',', '"' or '='.
		/// </summary>
		private TStringsDefined FDefined;
		private char FDelimiter;
		private char FQuoteChar;
		private char FNameValueSeparator;

		public int Count {
			get { return FList.Count; }
		}

		public string this[int Index] {
			get { return FList[Index]; }
		}

		public TDuplicates Duplicates {
			get { return FDuplicates; }
			set { FDuplicates = value; }
		}

		public bool Sorted {
			get { return FSorted; }
			set {
				if (value != FSorted) {
					// Sorts before FSorted turns true, because CustomSort skips sorted lists;
					// turning Sorted off keeps the current order.
					if (value) CustomSort(StringListCompareStrings);
					FSorted = value;
				}
			}
		}

		public char Delimiter {
			get { return (FDefined & TStringsDefined.Delimiter) == 0 ? ',' : FDelimiter; }
			set { FDefined |= TStringsDefined.Delimiter; FDelimiter = value; }
		}

		public char QuoteChar {
			get { return (FDefined & TStringsDefined.QuoteChar) == 0 ? '"' : FQuoteChar; }
			set { FDefined |= TStringsDefined.QuoteChar; FQuoteChar = value; }
		}

		public char NameValueSeparator {
			get { return (FDefined & TStringsDefined.NameValueSeparator) == 0 ? '=' : FNameValueSeparator; }
			set { FDefined |= TStringsDefined.NameValueSeparator; FNameValueSeparator = value; }
		}

		public int Add(string S) {
			int Result;
			if (!Sorted)
				Result = FList.Count;
			else if (Find(S, out Result))
				switch (Duplicates) {
					case TDuplicates.Ignore: return Result;
					case TDuplicates.Error: throw new InvalidOperationException("String list does not allow duplicates");
				}
			FList.Insert(Result, S);
			return Result;
		}

		public void CustomSort(TStringListSortCompare Compare) {
			// Skipped on a sorted list, which keeps the order Find relies on.
			if (!Sorted && Count > 1) QuickSort(0, Count - 1, Compare);
		}

		public string DelimitedText {
			get {
				StringBuilder Result = new StringBuilder();
				// A lone empty item becomes two quote chars, since an empty text would read back
				// as no items.
				if (Count == 1 && FList[0] == "") return new string(QuoteChar, 2);
				for (int I = 0; I < Count; I++) {
					string S = FList[I];
					if (I > 0) Result.Append(Delimiter);
					// Quoted when holding the delimiter, the quote or any char up to space, with
					// inner quotes doubled: say "hi" becomes "say ""hi""". Empty items stay
					// unquoted.
					if (S.IndexOf(Delimiter) >= 0 || S.IndexOf(QuoteChar) >= 0 || HasSpace(S))
						S = QuoteChar + S.Replace(QuoteChar.ToString(), new string(QuoteChar, 2)) + QuoteChar;
					Result.Append(S);
				}
				return Result.ToString();
			}
			set {
				FList.Clear();
				int P = SkipSpaces(value, 0);
				while (P < value.Length) {
					StringBuilder S = new StringBuilder();
					if (value[P] == QuoteChar) {
						for (P++; P < value.Length; P++) {
							if (value[P] == QuoteChar) {
								// A doubled quote skips to its second char, which is appended; a
								// single one closes the item.
								if (P + 1 < value.Length && value[P + 1] == QuoteChar) P++;
								else { P++; break; }
							}
							S.Append(value[P]);
						}
					} else
						for (; P < value.Length && value[P] > ' ' && value[P] != Delimiter; P++) S.Append(value[P]);
					// Goes through Add, so a sorted list applies its order and duplicate policy
					// while reading.
					Add(S.ToString());
					P = SkipSpaces(value, P);
					if (P < value.Length && value[P] == Delimiter) {
						// Only a delimiter that is the last char adds an empty item; "a, " adds
						// none.
						if (P + 1 == value.Length) Add("");
						P = SkipSpaces(value, P + 1);
					}
				}
			}
		}

		public int IndexOfName(string Name) {
			for (int I = 0; I < Count; I++) {
				int P = FList[I].IndexOf(NameValueSeparator);
				if (P >= 0 && string.Compare(FList[I].Substring(0, P), Name, StringComparison.OrdinalIgnoreCase) == 0) return I;
			}
			return -1;
		}

		public string Values(string Name) {
			int I = IndexOfName(Name);
			// An absent name and an empty value both give ""; the value is everything after the
			// first separator.
			return I < 0 ? "" : FList[I].Substring(FList[I].IndexOf(NameValueSeparator) + 1);
		}

		private bool Find(string S, out int Index) {
			int L = 0, H = Count - 1;
			bool Result = false;
			while (L <= H) {
				int I = (L + H) >> 1;
				int C = string.Compare(FList[I], S, StringComparison.OrdinalIgnoreCase);
				if (C < 0) L = I + 1;
				else {
					H = I - 1;
					if (C == 0) {
						Result = true;
						// Policies other than Accept stop at the match; Accept narrows left to the
						// first equal item, e.g. fig into apple,fig gives 1.
						if (Duplicates != TDuplicates.Accept) L = I;
					}
				}
			}
			Index = L;
			return Result;
		}

		private void QuickSort(int L, int R, TStringListSortCompare SCompare) {
			int I, J, P;
			do {
				I = L; J = R; P = (L + R) >> 1;
				do {
					while (SCompare(this, I, P) < 0) I++;
					while (SCompare(this, J, P) > 0) J--;
					if (I <= J) {
						if (I != J) {
							string T = FList[I]; FList[I] = FList[J]; FList[J] = T;
						}
						// Compares go by index, so P follows the pivot string when a swap moves
						// it.
						if (P == I) P = J;
						else if (P == J) P = I;
						I++; J--;
					}
				} while (I <= J);
				if (L < J) QuickSort(L, J, SCompare);
				L = I;
			} while (I < R);
		}

		private static int StringListCompareStrings(TStringList List, int Index1, int Index2) {
			// The same compare as Find, so a list sorted by it can be binary searched.
			return string.Compare(List.FList[Index1], List.FList[Index2], StringComparison.OrdinalIgnoreCase);
		}

		private static bool HasSpace(string S) {
			foreach (char C in S)
				if (C <= ' ') return true;
			return false;
		}

		private static int SkipSpaces(string S, int P) {
			while (P < S.Length && S[P] <= ' ') P++;
			return P;
		}
	}
}
