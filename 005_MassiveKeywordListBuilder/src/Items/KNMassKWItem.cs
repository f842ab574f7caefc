/*
 * A plain record that links a keyword to a parent keyword and a real keyword.
 */
namespace MassiveKeywordListBuilder.Items {
	public class KNMassKWItem {
		public string keyword;
		public string parent_keyword;
		public string real_keyword;

	}
}
