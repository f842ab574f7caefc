/*
 * A serializable record of one page: its URL and text fields for the title, body, description,
 * keywords, headings, a and b, all starting empty.
 */
using System;

namespace MassiveKeywordListBuilder.Items {
	[Serializable]
	public class SERPPage {
		public string url = "";
		public string realtitle = "";
		public string title = "";
		public string text = "";
		public string body = "";
		public string description = "";
		public string keywords = "";
		public string a = "";
		public string b = "";
		public string h1 = "";
		public string h2 = "";
		public string h345 = "";
	}
}
