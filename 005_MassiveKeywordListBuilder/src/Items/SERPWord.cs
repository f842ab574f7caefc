/*
 * A serializable tally for one word, with integer counts for each page part, a density value and a
 * found count, all starting at zero.
 */
using System;

namespace MassiveKeywordListBuilder.Items {
	[Serializable]
	public class SERPWord {
		public string word = "";
		public int title = 0;
		public int text = 0;
		public int description = 0;
		public int total = 0;
		public int keywords = 0;
		public int a = 0;
		public int link_text = 0;
		public int b = 0;
		public int h1 = 0;
		public int h2 = 0;
		public int h345 = 0;
		public double density = 0;
		public int body = 0;
		public int found = 0;
	}
}
