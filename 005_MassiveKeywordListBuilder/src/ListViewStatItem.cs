using System;
using System.Windows.Forms ;

namespace MassiveKeywordListBuilder
{
	public class ListViewStatItem 
	{
		//String to be displayed in listview.
		public String keyword = "";
		//Listview item object.
		public ListViewItem item = null;

		/// <summary>
		/// Returns keyword so that list and combo controls, which display an item through ToString,
		/// show the keyword text.
		/// </summary>
		public override String ToString() {
			return keyword;
		}//end ToString.

	}
}
