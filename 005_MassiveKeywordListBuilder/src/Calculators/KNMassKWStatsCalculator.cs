/*
 * Fetches traffic statistics for two lists of keywords in consecutive batches. Each batch is
 * joined with newlines into one AdwordsInfoSearch call, and progress goes to the main form after
 * each batch. New keywords go first in batches of 500, then the retry list in batches of 9. All
 * work runs on the calling thread, and nothing shown adds to allThreads, so the final abort loop
 * finds it empty.
 */
namespace MassiveKeywordListBuilder.Calculators
{
	using System;
	using System.Collections;
	using System.Windows.Forms;
	using MassiveKeywordListBuilder.SEngines;
	using MassiveKeywordListBuilder.Storages;
	using MassiveKeywordListBuilder.Util;
	using System.Threading;

	public class KNMassKWStatsCalculator
	{
		public string name = "KNMassKWStatsCalculator";
		public static int threadscount = 0;
		public static int threadItemIndex = 0;
		public static int cntr = 0;
		private KNMassiveKWList mainform=null;
		public static Hashtable allThreads = null;
		public static ArrayList litemsStatsNew = null; 
		public static ArrayList litemsStatsRetry = null;
		/// <summary>
		/// Calculate sets this to 9 for the retry pass, and nothing shown sets it back to 500.
		/// </summary>
		public static int threadStep = 500;
		/// <summary>
		/// Counts the keywords handled so far across both lists.
		/// </summary>
		public static int totalIndex = 0;

		public KNMassKWStatsCalculator(KNMassiveKWList parentform, ArrayList litemsNew, ArrayList litemsRetry)
		{
			mainform = parentform;
			litemsStatsNew = litemsNew;
			litemsStatsRetry = litemsRetry;
		}
		public void Calculate()
		{
			threadscount = 0;
			threadItemIndex = 0;
			totalIndex=0;
			try
			{
				allThreads = new Hashtable();
				int pointer = 0;
				while(litemsStatsNew.Count>pointer)
				{
					// Each batch is a full step or the remainder, so 1200 items give 500, 500 and
					// 200.
					ArrayList steplist = litemsStatsNew.GetRange(pointer, ((litemsStatsNew.Count>(pointer+threadStep))?threadStep:litemsStatsNew.Count-pointer));
					DoMassKWStats(steplist);
					pointer = pointer + threadStep;
				}
				pointer=0;
				// The retry list uses small batches, so 20 items give 9, 9 and 2.
				threadStep=9;
				while(litemsStatsRetry.Count>pointer)
				{
					ArrayList steplist = litemsStatsRetry.GetRange(pointer, ((litemsStatsRetry.Count>(pointer+threadStep))?threadStep:litemsStatsRetry.Count-pointer));
					DoMassKWStats(steplist);
					pointer = pointer + threadStep;
				}
			}
			catch(System.Exception ex)
			{
				if((ex is System.Threading.ThreadAbortException)==false)
				{
					MessageBox.Show(null, ex.Message,KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Stop);
					Logger.Log(ex,"109jdgnfkdjgf67");
				}
			}
			finally
			{
				foreach ( Thread newthread in allThreads.Values) 
				{
					if (newthread.ThreadState!=System.Threading.ThreadState.WaitSleepJoin && newthread.GetHashCode()!= this.GetHashCode())
					{
						try
						{
							newthread.Abort();
							newthread.Join();
						}
						catch(Exception ex)
						{
							Logger.Log(ex,"244ddcvfd6fdgdfh");
						}
					}
				}
			}
			threadscount = 0;
			threadItemIndex = 0;
			mainform.ExitMassKWListThread(name);
		}
		private Thread DoMassKWStatsThread()
		{
			Thread newthread = new Thread (new ThreadStart (MassKWStatsThread));
			newthread.Start();
			threadscount ++;
			return newthread;
		}
		public void MassKWStatsThread()
		{
		}
		public void DoMassKWStats(ArrayList items)
		{
			UtilStore ustore = new UtilStore();
			KNExpertAnalysisCalculator eacalc = new KNExpertAnalysisCalculator(mainform);
			// The results land in the main form's ea_adwordsinfo table.
			eacalc.AdwordsInfoSearch(ustore.implode("\n",items));
			eacalc = null;
			DoMassKWStatsCalculated(items);
		}
		public void DoMassKWStatsCalculated(ArrayList items)
		{
			totalIndex = totalIndex+items.Count;
			// For example, after the first batch of 1200 new and 20 retry items, this reports 500
			// of 1220.
			mainform.RecalculateMassKWStatsCalculatedProgress(items,totalIndex,litemsStatsNew.Count+litemsStatsRetry.Count);
		}
	}
}
