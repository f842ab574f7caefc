/*
 * Builds a growing keyword list from one seed keyword. Each keyword is sent to one of three
 * related-keyword searches chosen at random, and results not seen before are appended to the
 * static keywordList and reported to the main form. Calculate runs the list either inline or
 * through worker threads. The workers claim items through the static threadItemIndex under a lock
 * on the type, and the static foundKW table dedupes entries by cleaned keyword. Each run is tagged
 * with UtilStore.runs, so workers of an ended run stop and drop their results. When the loop ends,
 * live threads are aborted and the form is told this calculator has exited.
 */
namespace MassiveKeywordListBuilder.Calculators
{
	using System;
	using System.Collections;
	using System.Windows.Forms;
	using MassiveKeywordListBuilder.SEngines;
	using MassiveKeywordListBuilder.Items;
	using MassiveKeywordListBuilder.Storages;
	using MassiveKeywordListBuilder.Util;
	using System.Threading;

	public class KNMassKWListCalculator
	{
		public string name = "KNMassKWListCalculator";
		public static int threadscount = 0;
		public static int threadItemIndex = 0;
		/// <summary>
		/// cntr is mixed into the Random seed so that calls made within the same tick get different
		/// seeds.
		/// </summary>
		public static int cntr = 0;
		public static bool finishingCalc = false; 
		private KNMassiveKWList mainform=null;
		// The run this calculator's workers belong to (UtilStore.runs when it began).
		private int run = 0;
		public static Hashtable allThreads = null;
		public static Hashtable foundKW = null;
		public static ArrayList keywordList = new ArrayList();
		/// <summary>
		/// The constructor resets the static list to the seed alone, with the cleaned keyword and
		/// the text as typed.
		/// </summary>
		public KNMassKWListCalculator(KNMassiveKWList parentform, string keyword)
		{
			mainform = parentform;
			KNMassKWItem keyitem = new KNMassKWItem();
			keyitem.keyword = (new UtilStore()).clear_keyword(keyword);
			keyitem.real_keyword = keyword;
			keywordList = new ArrayList();
			keywordList.Add(keyitem);
		}
		public void Calculate()
		{
			run = UtilStore.runs;
			threadscount = 0;
			threadItemIndex = 0;
			try
			{
				foundKW = new Hashtable();
				allThreads = new Hashtable();
				if(mainform.usemetaCB.Checked)
				{
					KNMetaKWCalculator meta = new KNMetaKWCalculator(mainform,mainform.keywT.Text.Trim().ToLower(), Convert.ToInt32(mainform.maxkeywordsCN.Value), Convert.ToInt32(mainform.maxmetkwlenCN.Value));
					meta.Calculate();
				}
				int i=0;
				int maxIndex=0;
				// && binds tighter than ||, so the loop runs while (unprocessed items remain and
				// the list is under the limit) or workers are alive. In every case it stops once
				// keywordLV holds maxkeywords items.
				while( (i<keywordList.Count && keywordList.Count < mainform.maxkeywordsCN.Value || threadscount>0) && mainform.maxkeywordsCN.Value>mainform.keywordLV.Items.Count )
				{
					if(mainform.usethreads==1)
					{
						Thread nextThread = DoMassKWListThread();
						maxIndex++;
						if(nextThread!=null)
						{
							allThreads[nextThread.GetHashCode()]=nextThread;
						}
						// Throttles the loop. It waits while 3×maxThreads workers run (15 when
						// maxThreads is 5), or while every item is claimed but live workers may
						// still add more.
						while( threadscount>=mainform.setupstorage.maxThreads*3 || ((threadItemIndex+1 >= keywordList.Count) && threadscount>0) )
						{
							Thread.Sleep(50);
						}
					}
					else
					{
						DoMassKWList((KNMassKWItem)keywordList[i]);
						maxIndex++;
					}
					// The next index is whichever is further: the number of workers spawned or the
					// shared claim index.
					i = maxIndex>threadItemIndex?maxIndex:threadItemIndex;
				}
			}
			catch(System.Exception ex)
			{
				// Thread aborts from stopping a run stay silent. Other errors are shown and
				// logged.
				if((ex is System.Threading.ThreadAbortException)==false)
				{
					MessageBox.Show(null, ex.Message,KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Stop);
					Logger.Log(ex,"108cvncfbfdg67");
				}
			}
			finally
			{
				foreach ( Thread newthread in allThreads.Values) 
				{
					// Only threads that are not sleeping, waiting or joining are aborted and
					// joined.
					if (newthread.ThreadState!=System.Threading.ThreadState.WaitSleepJoin && newthread.GetHashCode()!= this.GetHashCode())
					{
						try
						{
							newthread.Abort();
							newthread.Join();
						}
						catch(Exception ex)
						{
							Logger.Log(ex,"243djdsnfksd79juulk");
						}
					}
				}
			}
			threadscount = 0;
			threadItemIndex = 0;
			mainform.ExitMassKWListThread(name);
		}
		private Thread DoMassKWListThread()
		{
			if(keywordList.Count >  mainform.maxkeywordsCN.Value)
			{
				return null;
			}
			Thread newthread = new Thread (new ThreadStart (MassKWListThread));
			// Registered before it starts, so a Stop that aborts this run between the two finds it too.
			allThreads[newthread.GetHashCode()]=newthread;
			newthread.Start();
			// The count changes through Interlocked because workers decrement it concurrently.
			Interlocked.Increment(ref threadscount);
			return newthread;
		}
		public void MassKWListThread()
		{
			// A worker exits when the shared index passes the end of the list, or when the list
			// reaches the keyword limit, or when its run has ended, also when a new one has begun.
			while(run == UtilStore.runs && UtilStore.requests >= 0 && (keywordList.Count>threadItemIndex) && keywordList.Count < mainform.maxkeywordsCN.Value )
			{
				KNMassKWItem item=null;
				lock (typeof(KNMassKWListCalculator))
				{
					// The index grows even past the end. That claim yields null, and the loop
					// condition then ends the worker.
					if(threadItemIndex < keywordList.Count)
						item = (KNMassKWItem)keywordList[threadItemIndex];
					threadItemIndex++;
				}
				if(item!=null)
				{
					DoMassKWList(item);
				}
			}
			// A new run's Calculate resets the count to 0, so a stale worker must not decrement it
			// below that.
			if(run == UtilStore.runs)
				Interlocked.Decrement(ref threadscount);
		}
		public void DoMassKWList(KNMassKWItem keyitem)
		{
			ArrayList list = new ArrayList();
			ArrayList newlist = new ArrayList();
			cntr++;
			Random r = new Random((Environment.TickCount+cntr)%Int32.MaxValue);
			// The engine is 1 for Ask, 2 for Search.com and anything else for Lycos. If the ticks
			// modulo give 0, Next(0) returns 0, which picks Lycos.
			long whichsearchengine = r.Next(Convert.ToInt32((DateTime.Now.Ticks)%Int32.MaxValue))%3;
			if( run != UtilStore.runs || keywordList.Count > mainform.maxkeywordsCN.Value)
			{
				return;
			}
			if(whichsearchengine==1)
			{
				KEAskComSearch askcom = new KEAskComSearch(mainform);
				askcom.RelatedKeywords(keyitem.keyword, list);
			}
			else if(whichsearchengine==2)
			{
				KESearchComSearch searchcom = new KESearchComSearch(mainform);
				searchcom.RelatedKeywords(keyitem.keyword, list);
			}
			else
			{
				KELycosSearch lycoscom = new KELycosSearch(mainform);
				lycoscom.RelatedKeywords(keyitem.keyword, list);
			}
			// What a search of an ended run finds goes into no later run's list.
			if(run != UtilStore.runs)
				return;

			UtilStore ustore = new UtilStore();
			for(int j=0; j<list.Count; j++)
			{
				if(list[j].ToString().Trim()!="")
				{
					KNMassKWItem item = new KNMassKWItem();
					item.real_keyword = list[j].ToString().Trim();
					item.parent_keyword = keyitem.keyword;
					item.keyword = ustore.clear_keyword(item.real_keyword);
					// The unlocked lookup skips known keywords cheaply. The locked recheck stops
					// two workers from adding the same keyword.
					if(foundKW[item.keyword]==null)
					{
						lock (typeof(KNMassKWListCalculator))
						{
							if(foundKW[item.keyword]==null)
							{
								foundKW.Add(item.keyword,1);
								newlist.Add(item);
								keywordList.Add(item);
							}
						}
					}
				}
			}
			if(newlist.Count>0)
			{
				DoMassKWListCalculated(newlist);
			}
		}
		public void DoMassKWListCalculated(ArrayList items)
		{
			// Only the newly found items are sent, along with the current list total.
			mainform.RecalculateMassKWListCalculatedProgress(items, keywordList.Count, false);
		}
	}
}
