/*
 * Collects keywords from the meta keywords tags of pages that an AltaVista search for the seed
 * keyword returns. Calculate downloads the result page and takes up to 100 result URLs. It
 * processes them inline or through worker threads that claim URLs via the static threadItemIndex
 * under a lock on the type, until foundKW reaches minkeywords or the URLs run out. Each page's
 * keywords are cleaned, filtered by word count, deduped in the static foundKW and sent to
 * progressform as items whose parent is the seed. Meta_GetKeywords is a separate synchronous path
 * that returns a sorted list of unique keywords.
 */
namespace MassiveKeywordListBuilder.Calculators
{
	using System;
	using System.Collections;
	using System.Windows.Forms;
	using MassiveKeywordListBuilder.Storages;
	using MassiveKeywordListBuilder.Items;
	using MassiveKeywordListBuilder.Util;
	using System.Threading;
	using System.Text.RegularExpressions;

	public class KNMetaKWCalculator
	{
		public static int threadscount = 0;
		public static bool done		   = false;
		public static string keyword       = "";
		/// <summary>
		/// Workers stop once foundKW holds this many keywords.
		/// </summary>
		public static int minkeywords  = 0;
		/// <summary>
		/// The largest number of space-separated words a kept keyword may have.
		/// </summary>
		public static int maxkeywordlen= 0;
		public static int threadItemIndex = 0;
		public static Hashtable allThreads = null;
		public static Hashtable foundKW = null;
		public static ArrayList urlList = new ArrayList();
		public string name = "KNMetaKWCalculator";
		private KNMassiveKWList mainform  = null;
		/// <summary>
		/// Progress is sent through progressform, which only the four-argument constructor sets.
		/// </summary>
		private KNMassiveKWList progressform = null;
		public KNMetaKWCalculator (KNMassiveKWList parentform)
		{
			mainform = parentform;
		}
		public KNMetaKWCalculator (KNMassiveKWList parentform, string kw, int minitems, int maxlen)
		{
			mainform = parentform;
			progressform= parentform;
			keyword  = kw;
			minkeywords = minitems;
			maxkeywordlen = maxlen;
		}
		private ArrayList Meta_GetUrls(string content, int max)
		{
			ArrayList retlist = new ArrayList();
			if(content.IndexOf("AltaVista found")>0)
			{
				content = content.Substring(content.IndexOf("AltaVista found"));
				UtilStore ustore = new UtilStore();
				string[] urls = ustore.SplitByString(content,"<span class=ngrn>");
				for(int i=1; i<urls.Length; i++)
				{
					string url=urls[i];
					string[] ops = ustore.SplitByString(url,"</span>");
					retlist.Add("http://"+ops[0].Replace("http://","").Trim());
				}
				if(retlist.Count > max)
				{
					retlist = retlist.GetRange(0,max);
				}
			}
			return retlist;
		}
		/// <summary>
		/// max sets both the requested result count and the URL cap. An empty first page shows a
		/// message and returns null. Keywords are lowercased, deduped, sorted alphabetically and
		/// not filtered by length in words.
		/// </summary>
		public ArrayList Meta_GetKeywords(string keyword, int max)
		{
			string url = "http://www.altavista.com/web/results?itag=ody&q="+System.Web.HttpUtility.UrlEncode(keyword)+"&kgs=1&kls=1&nbq="+max;
			string page = UtilStore.DownloadURL(url,mainform,true);
			ArrayList retlist = new ArrayList();
			if(page.Trim()=="")
			{
				MessageBox.Show(mainform, "Server connection problem, try late.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Warning);
				return null;
			}
			ArrayList urls = Meta_GetUrls(page, max);
			Hashtable retdic = new Hashtable();
			foreach(string retUrl in urls)
			{
				page = UtilStore.DownloadURL(retUrl,mainform,true);
				if(page.Trim()!="")
				{
					ArrayList tmplist = Meta_GetMetaKeywords(page, retUrl);
					foreach(string kw in tmplist)
					{
						string ckw = kw.Trim().ToLower();
						if(ckw!="" && retdic[ckw]==null)
						{
							retdic.Add(ckw, ckw);
						}
					}
				}
			}
			retlist = new ArrayList(retdic.Values);
			retlist.Sort();
			return retlist;
		}
		private ArrayList Meta_GetMetaKeywords(string page, string url)
		{
			// Single quotes become double quotes and whitespace runs become one space, so
			// single-quoted or line-broken tags still match the lowercase patterns below.
			Regex whitepart = new Regex(@"\s+",RegexOptions.Multiline);
			page = page.Replace("'","\"");
			page = whitepart.Replace(page," ").ToLower();
			UtilStore ustore = new UtilStore();
			string metattext= ustore.GetBetween(page, "<meta name=\"keywords\" content=\"","\"");
			if(metattext.Trim()=="")
			{
				metattext= ustore.GetBetween(page, "<meta http-equiv=\"keywords\" content=\"","\"");
			}
			string[] keys = ustore.SplitByString(metattext,",");
			ArrayList retlist = new ArrayList();
			Regex notkwpart = new Regex(@"[^\w]+",RegexOptions.Multiline);
			foreach(string ctkw in keys)
			{
				// Runs of non-word characters become spaces, so "Cheap-Boots" becomes "cheap
				// boots". Pieces of 160 or more characters are dropped.
				string tkw = notkwpart.Replace(ctkw," ").Trim();
				if(tkw!="" && tkw.Length<160)
				{
					retlist.Add(tkw);
				}
			}
			return retlist;
		}
		public void Calculate()
		{
			threadscount = 0;
			threadItemIndex = 0;
			try
			{
				done = false;
				allThreads = new Hashtable();
				foundKW = new Hashtable();
				urlList = new ArrayList();
				// Asks for 100 results, matching the URL cap passed below.
				string url = "http://www.altavista.com/web/results?itag=ody&q="+System.Web.HttpUtility.UrlEncode(keyword)+"&kgs=1&kls=1&nbq=100";
				string page = UtilStore.DownloadURL(url,mainform,true);
				if(page.Trim()=="")
				{
					MessageBox.Show(mainform, "Meta Info Searcher: Server connection problem, try late.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				urlList = Meta_GetUrls(page, 100);
				int i=0; int maxIndex=0;
				// Runs while URLs remain and fewer than minkeywords are found, or while any worker
				// is still alive.
				while( (i<urlList.Count && foundKW.Count < minkeywords) || threadscount>0)
				{
					if(mainform.usethreads==1)
					{
						Thread nextThread = DoMetaKWThread();
						maxIndex++;
						if(nextThread!=null)
						{
							allThreads[nextThread.GetHashCode()]=nextThread;
						}
						// Uses the same throttle as the list calculator: at most 3×maxThreads
						// workers at a time.
						while( threadscount>=mainform.setupstorage.maxThreads*3 || ((threadItemIndex+1 >= urlList.Count) && threadscount>0) )
						{
							Thread.Sleep(50);
						}
					}
					else
					{
						DoMetaKW(urlList[i].ToString());
						maxIndex++;
					}
					i = maxIndex>threadItemIndex?maxIndex:threadItemIndex;
				}
				// done tells the catch block whether to abort the workers and rethrow to the
				// caller.
				done = true;
			}
			catch(System.Exception ex)
			{
				if((ex is System.Threading.ThreadAbortException)==false)
				{
					MessageBox.Show(null, ex.Message,KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Stop);
					Logger.Log(ex,"110jfdgjfdkjg67");
				}
				if(!done)
				{
					foreach( Thread newthread in allThreads.Values) 
					{
						try
						{
							newthread.Abort();
							newthread.Join();
						}
						catch(Exception lex)
						{
							Logger.Log(lex,"246zxzvv7c8xvcb");
						}
					}
					throw ex;
				}
			}
			finally
			{
				// Every registered thread is aborted and joined, whatever its state.
				foreach ( Thread newthread in allThreads.Values) 
				{
					try
					{
						newthread.Abort();
						newthread.Join();
					}
					catch(Exception ex)
					{
						Logger.Log(ex,"248dcvfds90dfgfd");
					}
				}
			}
			threadscount = 0;
			threadItemIndex = 0;
			done = true;
		}
		private Thread DoMetaKWThread()
		{
			// A new worker is refused only once the found count exceeds minkeywords, not when it
			// equals it.
			if(foundKW.Count > minkeywords)
			{
				return null;
			}
			Thread newthread = new Thread (new ThreadStart (MetaKWThread));
			// Registered before it starts, so a Stop that aborts this run between the two finds it too.
			allThreads[newthread.GetHashCode()]=newthread;
			newthread.Start();
			Interlocked.Increment(ref threadscount);
			return newthread;
		}
		public void MetaKWThread()
		{
			while((urlList.Count>threadItemIndex) && foundKW.Count < minkeywords )
			{
				string url=null;
				lock (typeof(KNMetaKWCalculator))
				{
					if(threadItemIndex < urlList.Count)
						url = urlList[threadItemIndex].ToString();
					threadItemIndex++;
				}
				if(url!=null)
				{
					DoMetaKW(url);
				}
			}
			// Unlike the list workers, a worker here always decrements, with no run check.
			Interlocked.Decrement(ref threadscount);
		}
		public void DoMetaKW(string url)
		{
			string page = UtilStore.DownloadURL(url,mainform,true);
			if(page.Trim()!="")
			{
				UtilStore ustore = new UtilStore();
				ArrayList tmplist = Meta_GetMetaKeywords(page, url);
				ArrayList newlist = new ArrayList();
				foreach(string kw in tmplist)
				{
					string ckw = kw.Trim().ToLower();
					// "red running shoes" splits into 3 parts, so it is kept when maxkeywordlen is
					// 3 or more. The lock below rechecks the key so that two workers cannot add
					// the same keyword.
					if(ckw!="" && foundKW[ckw]==null && ckw.Split(" ".ToCharArray()).Length<=maxkeywordlen)
					{
						lock (typeof(KNMetaKWCalculator))
						{
							if(foundKW[ckw]==null)
							{
								foundKW.Add(ckw,ckw);
								KNMassKWItem item = new KNMassKWItem();
								item.real_keyword = ckw.Trim();
								item.parent_keyword = keyword;
								item.keyword= ustore.clear_keyword(item.real_keyword);
								newlist.Add(item);
							}
						}
					}
				}
				if(newlist.Count>0)
				{
					// The count sent is the total in foundKW, not the size of this batch.
					progressform.RecalculateMassKWListCalculatedProgress(newlist, foundKW.Count ,false);
				}
			}
		}
	}
}
