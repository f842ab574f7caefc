/*
 * A plain record of one keyword with its language, search volume, clicks and cost per click.
 */
namespace MassiveKeywordListBuilder.Items {
	public class KNExpertAnalysisItem {
		public string keyword = "";
		public string lang = "";
		public int searchVol = 0;
		public int clicks = 0;
		public double cpc = 0;
	}
}
