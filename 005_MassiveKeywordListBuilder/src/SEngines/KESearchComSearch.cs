/*
 * Gathers related search phrases for a keyword from the "Narrow" and "Expand" lists of a results
 * page. RelatedKeywords adds the entries of each list that is present to the caller's list, taking
 * first the narrow list and then the expand list, and adds nothing when the download is empty.
 */
using System;
using System.Collections;
using MassiveKeywordListBuilder.Util;
using MassiveKeywordListBuilder.Items;
using System.Web;

namespace MassiveKeywordListBuilder.SEngines {
	public class KESearchComSearch {
		public KNMassiveKWList mainform;
		public string name = "KESearchComSearch";

		public KESearchComSearch(KNMassiveKWList parentform) {
			mainform = parentform;
		}

		public void RelatedKeywords(string keyword, ArrayList rkws) {

			string html = UtilStore.DownloadURL("http://www.search.com/search?q=" + HttpUtility.UrlEncode(keyword), mainform, true);

			if(html != "") {

				if(html.IndexOf("Narrow Your Search</h2>") >= 0) {
					UtilStore util = new UtilStore();
					// The text is lower-cased before each list item's end is replaced with " A ",
					// so any uppercase A left in the text is one of these inserted separators.
					string narrow = util.GetBetween(html, "Narrow Your Search</h2>", "</ul>").ToLower().Replace("</li>", " A ");
					narrow = util.StripTags(narrow);
					// Splitting on 'A' leaves the spaces around each entry and yields a trailing
					// blank piece; AddRange adds every piece as it is.
					string[] klist = narrow.Split("A".ToCharArray());
					rkws.AddRange(klist);
				}


				if(html.IndexOf("Expand Your Search</h2>") >= 0) {
					UtilStore util = new UtilStore();
					string expand = util.GetBetween(html, "Expand Your Search</h2>", "</ul>").ToLower().Replace("</li>", " A ");
					expand = util.StripTags(expand);
					string[] klist = expand.Split("A".ToCharArray());
					rkws.AddRange(klist);
				}

			}
		}
	}
}
