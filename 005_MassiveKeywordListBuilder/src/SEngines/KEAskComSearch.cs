/*
 * Gathers related search phrases for a keyword by scraping a results page. RelatedKeywords
 * downloads the page through UtilStore.DownloadURL with the owning form, lower-cases the HTML and
 * splits it on a table-cell marker. It then appends the tag-stripped text of the first link in
 * each piece to the caller's list, and adds nothing when the download is empty.
 */
using System;
using System.Collections;
using MassiveKeywordListBuilder.Util;
using MassiveKeywordListBuilder.Items;
using System.Web;

namespace MassiveKeywordListBuilder.SEngines {
	public class KEAskComSearch {
		public KNMassiveKWList mainform;
		public string name = "KEAskComSearch";

		public KEAskComSearch(KNMassiveKWList parentform) {
			mainform = parentform;
		}

		public void RelatedKeywords(string keyword, ArrayList rkws) {

			string html = UtilStore.DownloadURL("http://www.ask.com/web?qsrc=0&o=&q=" + HttpUtility.UrlEncode(keyword), mainform, true);
			if(html != "") {
				// Everything from this marker onward is dropped, so links after it are not
				// collected.
				if(html.IndexOf("Related Names</td>") >= 0) { html = html.Substring(0, html.IndexOf("Related Names</td>")); }
				UtilStore util = new UtilStore();
				string[] links = util.SplitByString(html.ToLower(), "<td class=\"p5_0\">");
				// Piece 0 is the text before the first marker, so it is skipped.
				for(int i = 1; i < links.Length; i++) {
					keyword = util.GetBetween(links[i], "<a", "</a").Trim();
					if(keyword != "") {
						keyword = util.StripTags("<a" + keyword).Trim();
						if(keyword != "") {
							rkws.Add(keyword);
						}
					}
				}

			}
		}
	}
}
