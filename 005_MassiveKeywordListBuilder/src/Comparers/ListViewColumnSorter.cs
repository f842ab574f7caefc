/*
 * Sorts ListView rows by one column, comparing them either as numbers or as case-insensitive text.
 * The owner sets SortColumn and Order, marks numeric columns by putting 1 in columntype at that
 * column's index, and then hands this object to the ListView, which calls Compare for each pair of
 * rows.
 */
using System;
using System.Collections;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace MassiveKeywordListBuilder.Comparers {

	public class ListViewColumnSorter : IComparer {
		/// <summary>
		/// Index of the column to compare; it must be below 15 because it also indexes columntype.
		/// </summary>
		private int ColumnToSort;
		private SortOrder OrderOfSort;
		private CaseInsensitiveComparer ObjectCompare;
		/// <summary>
		/// A value of 1 makes a column compare as numbers; any other value makes it compare as
		/// text.
		/// </summary>
		public int[] columntype = new int[15];

		public ListViewColumnSorter() {
			this.ColumnToSort = 0;
			this.OrderOfSort = SortOrder.None;
			this.ObjectCompare = new CaseInsensitiveComparer();
		}

		public int Compare(object x, object y) {
			int CompareResult;
			ListViewItem listviewX, listviewY;
			listviewX = (ListViewItem)x;
			listviewY = (ListViewItem)y;

			if(columntype[ColumnToSort] == 1) {
				// Commas, percent signs, whitespace, plus and minus signs are removed before
				// parsing, so "1,200" becomes 1200 and "12.5%" becomes 12.5.
				Regex st = new Regex(@"[\,\%\s\+\-]+");

				double fx = 0;
				// Empty cells, "n/a" and "not run" count as 0, so they sort with zero values.
				if(listviewX.SubItems[ColumnToSort].Text != "" && listviewX.SubItems[ColumnToSort].Text != "n/a" && listviewX.SubItems[ColumnToSort].Text != "not run") {
					fx = Convert.ToDouble(st.Replace(listviewX.SubItems[ColumnToSort].Text, ""));
				}

				double fy = 0;
				if(listviewY.SubItems[ColumnToSort].Text != "" && listviewY.SubItems[ColumnToSort].Text != "n/a" && listviewY.SubItems[ColumnToSort].Text != "not run") {
					fy = Convert.ToDouble(st.Replace(listviewY.SubItems[ColumnToSort].Text, ""));
				}
				if(fx > fy) { CompareResult = 1; } else if(fx < fy) { CompareResult = -1; } else { CompareResult = 0; }
			} else {
				CompareResult = ObjectCompare.Compare(listviewX.SubItems[ColumnToSort].Text, listviewY.SubItems[ColumnToSort].Text);
			}
			

			// With SortOrder.None every pair is reported as equal.
			if(OrderOfSort == SortOrder.Ascending) {
				return CompareResult;
			} else if(OrderOfSort == SortOrder.Descending) {
				return (-CompareResult);
			} else {
				return 0;
			}
		}

		public int SortColumn {
			set {
				ColumnToSort = value;
			}
			get {
				return ColumnToSort;
			}
		}

		public SortOrder Order {
			set {
				OrderOfSort = value;
			}
			get {
				return OrderOfSort;
			}
		}
	}

}
