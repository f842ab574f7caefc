/*
 * Requests a traffic-estimate page for one or more keywords over HTTPS and turns its table rows
 * into per-keyword items stored in the main form's ea_adwordsinfo table. When the page comes back
 * as a sign-in page, it logs in and requests it again. The credentials are the user's own when
 * both are set, and a free account from the main form's server interface otherwise. A free account
 * that still fails is reported and cleared, a replacement is loaded and tried once, and if that
 * one fails too the method returns without parsing. Results are stored only, never returned.
 */
namespace MassiveKeywordListBuilder.Calculators
{
	using System;
	using System.Windows.Forms;
	using System.Collections;
	using MassiveKeywordListBuilder.Items;
	using MassiveKeywordListBuilder.Storages;
	using MassiveKeywordListBuilder.SEngines;
	using MassiveKeywordListBuilder.Util;

	public class KNExpertAnalysisCalculator
	{
		private KNMassiveKWList mainform;
		public  ArrayList adwKeys = null;
		public  string name = "KNAdwords2Calculator";
		public KNExpertAnalysisCalculator(KNMassiveKWList setform)
		{
			mainform = setform;
		}
		/// <summary>
		/// The keywords string may hold several keywords separated by newlines, as the stats
		/// calculator sends them. A blank or whitespace-only string returns before any request is
		/// made.
		/// </summary>
		public void AdwordsInfoSearch(string keywords)
		{
			if(keywords.Trim()=="") return;
			UtilStore ustore = new UtilStore();
			// The language parameter is googlelangstr with "lang_" removed, so "lang_de" gives
			// "de". An empty setting gives "en".
			string reslt = UtilStore.Download_HTTPS_URL("https://adwords.google.com/select/main?cmd=TrafficEstimatorSandbox&keywords="+System.Web.HttpUtility.UrlEncode(keywords)+"&currency=USD&price=&language="+((mainform.setupstorage.googlelangstr=="")?"en":mainform.setupstorage.googlelangstr.Replace("lang_",""))+"&geoselection=1&country=*&pt_num_rows=500", mainform, true);
			// Only a "Sign in" found past position 0 counts as a sign-in page.
			if(reslt.IndexOf("Sign in")>0)
			{
				string login="";
				string passwd="";
				// 3 marks the user's own account, 2 a free account already held, and 1 one loaded
				// just now. Only 3 is tested later, so the user's own account is never swapped for
				// a free one.
				int currentLogin = 0;
				if(mainform.setupstorage.adw_pwd.Trim()=="" || mainform.setupstorage.adw_login.Trim()=="")
				{
					if(mainform.setupstorage.free_adw_id!="")
					{
						currentLogin = 2;
						login = mainform.setupstorage.free_adw_login;
						passwd = mainform.setupstorage.free_adw_pwd;
					}
					else
					{
						mainform.serverinterface.LoadFreeAdwordsAccount();
						currentLogin = 1;
						login = mainform.setupstorage.free_adw_login;
						passwd = mainform.setupstorage.free_adw_pwd;
					}
				}
				else
				{
					currentLogin = 3;
					login = mainform.setupstorage.adw_login;
					passwd = mainform.setupstorage.adw_pwd;
				}
				// If the chosen credentials are blank, no login is tried and reslt keeps the
				// sign-in page.
				if(login.Trim()!="" && passwd.Trim()!="")
				{
					string loginpage = UtilStore.Download_POST_URL("https://www.google.com/accounts/ServiceLoginAuth", 
						"ltmpl=login&continue=https://adwords.google.com/select/gaiaauth&followup=https://adwords.google.com/select/gaiaauth&service=adwords&nui=3&fpui=1&ifr=true&rm=hide&hl=en-US&alwf=true&GA3T=VuDpewpyaAM&Email="+
						System.Web.HttpUtility.UrlEncode(login)+
						"&Passwd="+System.Web.HttpUtility.UrlEncode(passwd)+
						"&null=Sign In", mainform, true);
					// The first href target in the login response is followed before the estimator
					// page is requested again.
					loginpage = ustore.GetBetween(loginpage,"href=\"","\"");
					loginpage= UtilStore.Download_HTTPS_URL(loginpage, mainform,true);
					reslt = UtilStore.Download_HTTPS_URL("https://adwords.google.com/select/main?cmd=TrafficEstimatorSandbox&keywords="+System.Web.HttpUtility.UrlEncode(keywords)+"&currency=USD&price=&language="+((mainform.setupstorage.googlelangstr=="")?"en":mainform.setupstorage.googlelangstr.Replace("lang_",""))+"&geoselection=1&country=*&pt_num_rows=500", mainform,true);
				}
				// A second attempt happens only for a free account whose id is still set. An empty
				// id means no account was loaded, so there is nothing to report.
				if(reslt.IndexOf("Sign in")>0 && currentLogin!=3 && mainform.setupstorage.free_adw_id!="")
				{
					mainform.serverinterface.BadFreeAdwordsAccount(mainform.setupstorage.free_adw_id);
					// The id is cleared so that LoadFreeAdwordsAccount fetches a different account
					// instead of reusing this one.
					mainform.setupstorage.free_adw_id="";
					mainform.serverinterface.LoadFreeAdwordsAccount();
					currentLogin = 1;
					login = mainform.setupstorage.free_adw_login;
					passwd = mainform.setupstorage.free_adw_pwd;
					string loginpage = UtilStore.Download_POST_URL("https://www.google.com/accounts/ServiceLoginAuth", 
						"ltmpl=login&continue=https://adwords.google.com/select/gaiaauth&followup=https://adwords.google.com/select/gaiaauth&service=adwords&nui=3&fpui=1&ifr=true&rm=hide&hl=en-US&alwf=true&GA3T=VuDpewpyaAM&Email="+
						System.Web.HttpUtility.UrlEncode(login)+
						"&Passwd="+System.Web.HttpUtility.UrlEncode(passwd)+
						"&null=Sign In", mainform, true);
					loginpage = ustore.GetBetween(loginpage,"href=\"","\"");
					loginpage= UtilStore.Download_HTTPS_URL(loginpage, mainform,true);
					reslt = UtilStore.Download_HTTPS_URL("https://adwords.google.com/select/main?cmd=TrafficEstimatorSandbox&keywords="+System.Web.HttpUtility.UrlEncode(keywords)+"&currency=USD&price=&language="+((mainform.setupstorage.googlelangstr=="")?"en":mainform.setupstorage.googlelangstr.Replace("lang_",""))+"&geoselection=1&country=*&pt_num_rows=500", mainform,true);
					if(reslt.IndexOf("Sign in")>0 && currentLogin!=3 && mainform.setupstorage.free_adw_id!="")
					{
						mainform.serverinterface.BadFreeAdwordsAccount(mainform.setupstorage.free_adw_id);
						mainform.setupstorage.free_adw_id="";
						return;
					}
				}
			}
			if(reslt!="")
			{
				reslt = reslt.Replace("&quot;","\"");
				// This removes the "<tr" that opens a nested noborders table, so the split below
				// does not start a false row there.
				reslt = reslt.Replace("<table class=\"noborders\"><tr>   <td","<t");
				string[] tdarray = ustore.SplitByString(reslt, "<tr");
				// Element 0 is the text before the first row, and the last element is skipped. For
				// example, 5 parts give rows 1 to 3.
				for(int n=1; n< tdarray.Length-1; n++)
				{
					// Cell 1 is the keyword, cell 2 the volume bar, cell 3 the CPC range and cell
					// 5 the clicks range. Cell 4 is not read.
					string[] itemarray = ustore.SplitByString(tdarray[n],"<td ");
					KNExpertAnalysisItem item = new KNExpertAnalysisItem();
					if(itemarray.Length>1)
					{
						item.keyword = ustore.StripTags("<td "+itemarray[1]).Trim();
						if(itemarray.Length>2 && item.keyword!="")
						{
							item.lang = mainform.setupstorage.googlelangstr;
							string res = ustore.GetBetween(itemarray[2],"width:","px;");
							if(res!="")
							{
								// Volume is the bar width divided by 8 in integer division, so a
								// 100px bar gives 12.
								item.searchVol = (Convert.ToInt32(res)/8);
							}
							if(itemarray.Length>3)
							{
								// "$0.05 - $0.10" becomes "0.05-0.10" and averages to 0.075. A
								// part of 6 or more characters is ignored, and a valid second part
								// alone gives half its value.
								string strcpcs = ustore.StripTags("<td "+itemarray[3]).Replace("$","").Replace(",","").Replace(" ","");
								string[] cpcs = strcpcs.Split("-".ToCharArray());
								double dcpc = 0;
								if(cpcs.Length>0 && cpcs[0]!="" && cpcs[0].Length<6)
								{
									dcpc = Convert.ToDouble(cpcs[0], System.Globalization.CultureInfo.InvariantCulture);
								}
								if(cpcs.Length>1 && cpcs[1]!="" && cpcs[1].Length<6)
								{
									dcpc = (dcpc+Convert.ToDouble(cpcs[1], System.Globalization.CultureInfo.InvariantCulture))/2;
								}
								item.cpc = dcpc;
							}
							if(itemarray.Length>5)
							{
								// Clicks use integer averaging, so "12 - 15" gives 27/2 = 13.
								string strclicks = ustore.StripTags("<td "+itemarray[5]).Replace("$","").Replace(",","").Replace(" ","");
								string[] clicks= strclicks.Split("-".ToCharArray());
								int iclicks = 0;
								if(clicks.Length>0 && clicks[0]!="" && clicks[0].Length<6)
								{
									iclicks = Convert.ToInt32(clicks[0]);
								}
								if(clicks.Length>1 && clicks[1]!="" && clicks[1].Length<6)
								{
									iclicks = (iclicks+Convert.ToInt32(clicks[1]))/2;
								}
								item.clicks = iclicks;
							}
							// A keyword seen before is overwritten, so the latest row for it wins.
							if(mainform.ea_adwordsinfo[item.keyword]==null)
							{
								mainform.ea_adwordsinfo.Add(item.keyword,item);
							}
							else
							{
								mainform.ea_adwordsinfo[item.keyword] = item;
							}

						}
					}
				}
			}
		}
		public static int threadscount = 0;
		public static int threadItemIndex = 0;
		public static Hashtable allThreads = null;
	}
}
