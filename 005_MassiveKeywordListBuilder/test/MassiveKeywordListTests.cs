/*
 * Tests drive the keyword list program's main window, set-up form, storages and tool windows,
 * mostly by calling their private handlers through reflection and pumping the Windows Forms
 * message loop while builds run on worker threads. The constructor runs before every test and
 * deletes the settings and exclude-list files, so each new main window starts from defaults.
 * WaitForEnd, Dialogs and WaitForClose poll or answer windows while the UI thread stays
 * responsive. LocalProxy sits between a window and the web so a test can count, time or hold its
 * requests. Because all tests share those files, they run one at a time.
 */
using System;
using System.Collections;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using MassiveKeywordListBuilder.Items;
using MassiveKeywordListBuilder.Storages;
using MassiveKeywordListBuilder.Util;
using Xunit;

// The tests share the settings and exclude list files next to the program.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace MassiveKeywordListBuilder.Tests {
	public class MassiveKeywordListTests {
		/// <summary>
		/// Computed once per run; file names are appended straight to it, so both fixed file names
		/// resolve next to the program.
		/// </summary>
		static string AppPath = new KNSerializator().GetApplicationPath();

		/// <summary>
		/// xUnit makes a new instance for every test, so this cleanup runs before each one.
		/// File.Delete does not throw when the file is absent. Replacing the shared cookie
		/// container keeps a sign-in from one test out of the next.
		/// </summary>
		public MassiveKeywordListTests() {
			File.Delete(AppPath + "mkl_settings.ini");
			File.Delete(AppPath + "mlb_excllist.dat");
			UtilStore._cookies = new CookieContainer();
		}

		/// <summary>
		/// Looks the method up by name alone among non-public instance methods, so an overloaded
		/// name would be ambiguous. Any exception the handler throws arrives wrapped in a
		/// TargetInvocationException, and the return value is dropped.
		/// </summary>
		static void Call(object target, string method, params object[] args) {
			target.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(target, args);
		}

		/// <summary>
		/// Finds only fields declared on the object's runtime type, which is where designer-made
		/// controls such as buttons and text boxes live.
		/// </summary>
		static object Field(object target, string name) {
			return target.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(target);
		}

		[Fact]
		public void SetupAppliesThreadsDelayAndProxyAndTheNextStartKeepsThem() {
			KNMassiveKWList form = new KNMassiveKWList();
			// An equals sign and a line break in the value check that the settings file keeps such
			// text intact.
			form.setupstorage.regname = "A = B\nC";
			KNSetupForm setup = new KNSetupForm(form);
			setup.maxThreadsTB.Value = 4;
			// The first apply writes maxThreads=4; the second must replace that line, which the
			// Assert.Single below checks.
			Call(setup, "applyB_Click", null, EventArgs.Empty);
			setup.maxThreadsTB.Value = 5;
			setup.delayFactorTB.Value = 7;
			((TextBox)Field(setup, "proxyServerT")).Text = "proxy.local";
			((TextBox)Field(setup, "proxyPortT")).Text = "3128";
			((CheckBox)Field(setup, "proxyUseCB")).Checked = true;
			Call(setup, "applyB_Click", null, EventArgs.Empty);

			// A new window reads the settings file that the apply calls wrote.
			KNMassiveKWList again = new KNMassiveKWList();
			Assert.Equal(5, again.setupstorage.maxThreads);
			// A delay of 7 on the slider comes back as 7000, so the stored delay is in
			// milliseconds.
			Assert.Equal(7000, again.setupstorage.delayFactorTB);
			Assert.Equal("proxy.local", again.setupstorage.proxyServer);
			Assert.Equal("3128", again.setupstorage.proxyPort);
			Assert.True(again.setupstorage.proxyUse);
			Assert.Equal("A = B\nC", again.setupstorage.regname);
			Assert.Single(File.ReadAllLines(AppPath + "mkl_settings.ini"), x => x.StartsWith("maxThreads="));
			// A set-up form opened on the reloaded window shows the stored values again.
			Assert.Equal(5, new KNSetupForm(again).maxThreadsTB.Value);
		}

		[Fact]
		public void UtilStoreStringRules() {
			UtilStore u = new UtilStore();
			// Takes the text after the first start mark up to the first end mark after it: from "a
			// [ b ] c ]" it returns " b ".
			Assert.Equal(" b ", u.GetBetween("a [ b ] c ]", "[", "]"));
			// With no end mark it returns an empty string, not the rest of the text.
			Assert.Equal("", u.GetBetween("a [ b", "[", "]"));
			// Removes only the first pair together with its marks, leaving "a " and " c ]" joined.
			Assert.Equal("a  c ]", u.DeleteBetween("a [ b ] c ]", "[", "]"));
			// Removes every pair, so only "x", the space and "y" remain.
			Assert.Equal("x y", u.DeleteAllBetween("x<script>1</script> <script>2</script>y", "<script", "</script>"));
			// Counts matches that do not overlap: seven letters hold three "aa".
			Assert.Equal(3, u.StrCount("aaaaaaa", "aa"));
			Assert.Equal("Hello world", u.StripTags("<p class=\"x\">Hello <b>world</b></p>"));
			// Lowercases, drops punctuation such as "#", "--" and "!", and collapses and trims
			// spaces.
			Assert.Equal("c sharp tips", u.clear_keyword("  C#  Sharp -- Tips! "));
			// Two separators in a row give an empty piece between them.
			Assert.Equal(new[] { "a", "", "b" }, u.SplitByString("a<br><br>b", "<br>"));
			Assert.Equal("a\nb", u.implode("\n", new ArrayList(new[] { "a", "b" })));
			// The host is lowercased and the port and path are dropped.
			Assert.Equal("www.example.com", u.ParseURL("http://WWW.Example.com:80/page?q=1")["host"]);
			Assert.Equal("example.com", u.ParseURL("example.com/page")["host"]);
			// Text with no dot yields an empty host.
			Assert.Equal("", u.ParseURL("seo tools")["host"]);
		}

		/// <summary>
		/// The build button is enabled again when a build ends. This waits up to 600 × 50 ms = 30
		/// s, pumping messages so results the workers hand to the UI thread are applied.
		/// </summary>
		static void WaitForEnd(KNMassiveKWList form) {
			Button buildB = (Button)Field(form, "buildB");
			for(int i = 0; i < 600 && !buildB.Enabled; i++) {
				Application.DoEvents();
				Thread.Sleep(50);
			}
			// One more pump applies updates queued just before the button came back.
			Application.DoEvents();
			Assert.True(buildB.Enabled);
		}

		/// <summary>
		/// Runs job while a timer closes each message box it shows (Mono's message box form keeps
		/// its text in msgbox_text) and hands each other open form to other; gives their texts.
		/// </summary>
		static ArrayList Dialogs(Action job, Action<Form> other = null) {
			// Texts of the closed message boxes, in the order they were seen.
			ArrayList texts = new ArrayList();
			// A Windows Forms timer ticks on the UI thread, so it runs only while messages are
			// pumped, for example inside the modal loop of a message box that job opens.
			System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
			timer.Interval = 100;
			timer.Tick += delegate {
				// Copied first, because closing a form changes OpenForms during the loop.
				foreach(Form open in Application.OpenForms.Cast<Form>().ToArray()) {
					// Only message box forms have this field, so its presence tells them apart
					// from other windows.
					FieldInfo text = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
					if(text != null) {
						texts.Add(text.GetValue(open));
						open.Close();
					} else if(other != null) {
						other(open);
					}
				}
			};
			timer.Start();
			try {
				job();
			} finally {
				// Stopped in finally so a failing job does not leave the timer closing forms in
				// later tests.
				timer.Stop();
			}
			return texts;
		}

		static string[] Words(ListView list) {
			return list.Items.Cast<ListViewItem>().Select(x => x.Text).ToArray();
		}

		[Fact]
		public void BuildListFromTwoSeedsWithAndWithoutThreadsAndWithMetaKeywords() {
			KNMassiveKWList form = new KNMassiveKWList();
			// Reading Handle creates the window handle without showing the form, which lets worker
			// threads marshal calls to it.
			IntPtr handle = form.Handle;
			// Stored under the same key and value, as the exclude list's lookups by keyword
			// expect.
			form.exlstorage.exclList.Add("cold brew", "cold brew");
			// Meta keywords of the top result pages first, of at most two words.
			form.usemetaCB.Checked = true;
			form.maxmetkwlenCN.Value = 2;
			form.keywT.Text = "coffee";
			// The first build must stop at exactly this many rows.
			form.maxkeywordsCN.Value = 10;
			Call(form, "buildB_Click", null, EventArgs.Empty);
			WaitForEnd(form);
			string[] words = Words(form.keywordLV);
			Assert.Equal(10, words.Length);
			// Only the site's meta keywords lead from "coffee" to these.
			Assert.Contains("espresso machine", words);
			Assert.Contains("french press", words);
			Assert.DoesNotContain("cold brew", words);
			Assert.StartsWith("Done. 10 keywords", ((Label)Field(form, "statusL")).Text);

			// Without threads or meta keywords; the calculator counts the seed and excluded words
			// towards the maximum, the list shows at most the maximum.
			form.usethreads = 0;
			form.usemetaCB.Checked = false;
			form.keywT.Text = "garden";
			Call(form, "buildB_Click", null, EventArgs.Empty);
			WaitForEnd(form);
			Assert.InRange(form.keywordLV.Items.Count, 8, 10);
			Assert.Contains("herb garden", Words(form.keywordLV));
			Assert.DoesNotContain("coffee beans", Words(form.keywordLV));
			// Column 1 holds the parent keyword; rows taken from the seed name it.
			Assert.Equal("garden", form.keywordLV.Items[0].SubItems[1].Text);
			// Statistics columns hold "not run" until statistics are fetched.
			Assert.Equal("not run", form.keywordLV.Items[0].SubItems[2].Text);

			KNMassiveKWList again = new KNMassiveKWList();
			// Each build adds its seed to the search history, newest first.
			Assert.Equal(new object[] { "garden", "coffee" }, again.keywT.Items.Cast<object>().ToArray());
		}

		[Fact]
		public void StopEndsTheWorkersAndTheListStaysAsItIs() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			form.keywT.Text = "chess";
			Call(form, "buildB_Click", null, EventArgs.Empty);
			// Waits up to 100 × 20 ms = 2 s for at least four rows before stopping.
			for(int i = 0; i < 100 && form.keywordLV.Items.Count < 4; i++) {
				Application.DoEvents();
				Thread.Sleep(20);
			}
			Call(form, "stopB_Click", null, EventArgs.Empty);
			WaitForEnd(form);
			int count = form.keywordLV.Items.Count;
			// About one more second of pumping catches any result that would arrive after Stop.
			for(int i = 0; i < 20; i++) {
				Application.DoEvents();
				Thread.Sleep(50);
			}
			Assert.Equal(count, form.keywordLV.Items.Count);
			// At least the rows seen before Stop, and fewer than 500, showing the build was cut
			// short.
			Assert.InRange(count, 4, 499);
			Assert.StartsWith("Stopped.", ((Label)Field(form, "statusL")).Text);
		}

		/// <summary>
		/// Routes this window's requests through the local proxy; the port is kept as text, as the
		/// set-up form stores it.
		/// </summary>
		static void UseProxy(KNMassiveKWList form, LocalProxy proxy) {
			form.setupstorage.proxyUse = true;
			form.setupstorage.proxyServer = "127.0.0.1";
			form.setupstorage.proxyPort = proxy.Port.ToString();
		}

		[Fact]
		public void ABuildAfterStopRunsAtOnce() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			// Ten threads spread requests over many connections at once.
			form.setupstorage.maxThreads = 10;
			// A pause only after every 1000 requests keeps the delay out of this test.
			form.setupstorage.delayFreqFactorTB = 1000;
			bool hang = false;
			// Proxy threads answer requests in parallel, so the count of held requests is raised
			// with Interlocked.
			int hung = 0;
			// Held proxy threads wait on this event; it is set in finally so they always end.
			ManualResetEvent release = new ManualResetEvent(false);
			// Passes the requests on to the stand-ins; while hang is set it keeps them open, as a slow site does.
			using(LocalProxy proxy = new LocalProxy(url => {
				if(hang) {
					Interlocked.Increment(ref hung);
					release.WaitOne();
				}
				return new WebClient().DownloadString(url);
			})) {
				try {
					UseProxy(form, proxy);
					form.keywT.Text = "espresso machine";
					Call(form, "buildB_Click", null, EventArgs.Empty);
					// Waits up to 5 s for the first build to produce 30 rows before requests start
					// to hang.
					for(int i = 0; i < 250 && form.keywordLV.Items.Count < 30; i++) {
						Application.DoEvents();
						Thread.Sleep(20);
					}
					hang = true;
					// Two open requests for each of the three search hosts fill their connections.
					for(int i = 0; i < 250 && hung < 6; i++) {
						Application.DoEvents();
						Thread.Sleep(20);
					}
					// Stops while the held requests are still open.
					Call(form, "stopB_Click", null, EventArgs.Empty);
					WaitForEnd(form);
					hang = false;

					// The next build needs 30 rows from requests that are answered at once.
					form.maxkeywordsCN.Value = 30;
					DateTime start = DateTime.Now;
					Call(form, "buildB_Click", null, EventArgs.Empty);
					WaitForEnd(form);
					// The second build must end within a third of the connection timeout, so it
					// may not wait for the connections still held by the stopped build.
					Assert.InRange((DateTime.Now - start).TotalMilliseconds, 0, form.setupstorage.connectionTimeout / 3);
					Assert.StartsWith("Done. 30 keywords", ((Label)Field(form, "statusL")).Text);
				} finally {
					// Lets the held proxy threads return before the proxy is disposed.
					release.Set();
				}
			}
		}

		/// <summary>
		/// A main window whose requests pause ms after every so many, through a proxy that notes when each comes.
		/// </summary>
		static KNMassiveKWList DelayedForm(int every, int ms, ArrayList times, out LocalProxy proxy) {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			// After this many requests the window pauses.
			form.setupstorage.delayFreqFactorTB = every;
			// Length of each pause in milliseconds.
			form.setupstorage.delayFactorTB = ms;
			proxy = new LocalProxy(url => {
				// Runs on proxy threads, so callers pass a synchronized list.
				times.Add(DateTime.Now);
				return new WebClient().DownloadString(url);
			});
			UseProxy(form, proxy);
			return form;
		}

		[Fact]
		public void RequestsOfABuildPauseForTheSetDelayAfterTheSetNumberAndStopEndsThePause() {
			// Filled from several proxy threads at once.
			ArrayList times = ArrayList.Synchronized(new ArrayList());
			LocalProxy proxy;
			// A pause of 1000 ms after every two requests.
			KNMassiveKWList form = DelayedForm(2, 1000, times, out proxy);
			using(proxy) {
				form.keywT.Text = "espresso machine";
				Call(form, "buildB_Click", null, EventArgs.Empty);
				// Waits up to 6 s for seven requests, which needs three pauses.
				for(int i = 0; i < 300 && times.Count < 7; i++) {
					Application.DoEvents();
					Thread.Sleep(20);
				}
				Call(form, "stopB_Click", null, EventArgs.Empty);
				WaitForEnd(form);
				// Sorted because proxy threads add their times in any order.
				DateTime[] t = times.Cast<DateTime>().OrderBy(x => x).ToArray();
				Assert.InRange(t.Length, 7, 8);
				// Every second request waits a second; the others follow at once.
				for(int i = 1; i < t.Length; i++) {
					double gap = (t[i] - t[i - 1]).TotalMilliseconds;
					// Gaps at even positions follow a pause and must be 900 to 2000 ms; gaps at
					// odd positions must be under 500 ms.
					Assert.InRange(gap, i % 2 == 0 ? 900 : 0, i % 2 == 0 ? 2000 : 500);
				}
				// The request waiting at Stop is not sent.
				Thread.Sleep(1200);
				// No request reached the proxy after the build was stopped.
				Assert.Equal(t.Length, times.Count);
			}
		}

		[Fact]
		public void RequestsLeftWaitingInTheDelayByAnEndedBuildStayOutOfTheNextBuild() {
			ArrayList times = ArrayList.Synchronized(new ArrayList());
			LocalProxy proxy;
			// A pause of 1500 ms after every four requests.
			KNMassiveKWList form = DelayedForm(4, 1500, times, out proxy);
			form.maxkeywordsCN.Value = 20;
			using(proxy) {
				form.keywT.Text = "espresso machine";
				Call(form, "buildB_Click", null, EventArgs.Empty);
				WaitForEnd(form);
				Assert.StartsWith("Done. 20 keywords", ((Label)Field(form, "statusL")).Text);
				// Half a second of pumping lets requests left in a pause by the finished build
				// resume if they are going to.
				for(int i = 0; i < 10; i++) {
					Application.DoEvents();
					Thread.Sleep(50);
				}

				// Requests seen so far, all from the first build.
				int first = times.Count;
				form.keywT.Text = "chess";
				form.maxkeywordsCN.Value = 200;
				Call(form, "buildB_Click", null, EventArgs.Empty);
				// Stop while the ninth request of this build waits.
				for(int i = 0; i < 300 && times.Count < first + 8; i++) {
					Application.DoEvents();
					Thread.Sleep(20);
				}
				Call(form, "stopB_Click", null, EventArgs.Empty);
				WaitForEnd(form);
				int rows = form.keywordLV.Items.Count;
				// 80 × 50 ms = 4 s, longer than a pause, so any request waiting in a pause from
				// either build has had time to go out and add rows.
				for(int i = 0; i < 80; i++) {
					Application.DoEvents();
					Thread.Sleep(50);
				}
				Assert.Equal(rows, form.keywordLV.Items.Count);
				// Neither the keyword nor the parent of any row may come from the first build's
				// seed.
				Assert.DoesNotContain(form.keywordLV.Items.Cast<ListViewItem>(), x => (x.Text + x.SubItems[1].Text).Contains("espresso"));
			}
		}

		[Fact]
		public void RelatedSearchesEndAtRelatedNames() {
			ArrayList ask = new ArrayList();
			// Both engines get the same seed; the second list must hold the related name but not a
			// name from past the related block.
			new SEngines.KEAskComSearch(null).RelatedKeywords("coffee", ask);
			ArrayList lycos = new ArrayList();
			new SEngines.KELycosSearch(null).RelatedKeywords("coffee", lycos);
			foreach(ArrayList found in new[] { ask, lycos }) {
				Assert.Contains("coffee beans", found.Cast<string>());
				Assert.DoesNotContain("bean box coffee club", found.Cast<string>());
			}
		}

		[Fact]
		public void SearchHistoryListsEachKeywordOnceNewestFirst() {
			KNMassiveKWList form = new KNMassiveKWList();
			form.setupstorage.AddSearchKeyword("a");
			form.setupstorage.AddSearchKeyword("b");
			form.setupstorage.AddSearchKeyword("c");
			// Adding "a" again moves it to the front instead of listing it twice.
			form.setupstorage.AddSearchKeyword("a");
			form.keywT.Text = "typed";
			form.FillSearchHistory();
			Assert.Equal(new object[] { "a", "c", "b" }, form.keywT.Items.Cast<object>().ToArray());
			// Refilling the drop-down list keeps the typed text.
			Assert.Equal("typed", form.keywT.Text);
		}

		[Fact]
		public void ExcludeListIsKeptAndFiltersNewKeywordsWithTheStopWordsAndRepeats() {
			KNMassiveKWList form = new KNMassiveKWList();
			// The default stop-word list holds "the" before the flag is cleared.
			Assert.NotNull(form.exlstorage.defexclList["the"]);
			form.exlstorage.exclList.Add("cheap seo", "cheap seo");
			form.exlstorage.usedefexcl = false;
			// Saved to the file that a new window loads on start.
			form.exlstorage.Save(AppPath + "mlb_excllist.dat");

			KNMassiveKWList again = new KNMassiveKWList();
			Assert.NotNull(again.exlstorage.exclList["cheap seo"]);
			// After reloading with the defaults turned off, the window's default list no longer
			// holds "the".
			Assert.Null(again.exlstorage.defexclList["the"]);
			ArrayList items = new ArrayList();
			foreach(string w in new[] { "the", "cheap seo", "seo" }) {
				KNMassKWItem item = new KNMassKWItem();
				item.keyword = w;
				item.parent_keyword = "x";
				items.Add(item);
			}
			again.RecalculateMassKWListCalculatedProgress(items, 3, false);
			// The second call adds nothing because every keyword is already in the list.
			again.RecalculateMassKWListCalculatedProgress(items, 3, false);
			// "the" passes because the reloaded defaults are off, and "cheap seo" is excluded.
			Assert.Equal(new[] { "the", "seo" }, again.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text).ToArray());

			form.keywordLV.Items.Clear();
			form.RecalculateMassKWListCalculatedProgress(items, 3, false);
			// The first window, whose flag was cleared only in memory, still filters "the"; the
			// test expects the flag to act only once the list is loaded.
			Assert.Equal(new[] { "seo" }, form.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text).ToArray());
		}

		[Fact]
		public void ColumnsSortAsNumbersOrTextAndReverseOnASecondClick() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.keywordLV.Handle;
			// Column 2 mixes a grouped number, a number and text that is not a number.
			foreach(string[] row in new[] { new[] { "b", "1,200" }, new[] { "c", "n/a" }, new[] { "a", "300" } }) {
				form.keywordLV.Items.Add(new ListViewItem(new[] { row[0], "p", row[1], "", "" }));
			}
			Func<string> order = () => string.Join("", form.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text));
			// Sorting is ascending by number with the non-number first: "n/a", 300, 1,200, giving
			// "cab"; as text "1,200" would come before "300".
			Call(form, "keywordLV_ColumnClick", form.keywordLV, new ColumnClickEventArgs(2));
			Assert.Equal("cab", order());
			// A second click on the same column reverses the order.
			Call(form, "keywordLV_ColumnClick", form.keywordLV, new ColumnClickEventArgs(2));
			Assert.Equal("bac", order());
			// Column 0 sorts as plain text.
			Call(form, "keywordLV_ColumnClick", form.keywordLV, new ColumnClickEventArgs(0));
			Assert.Equal("abc", order());
		}

		[Fact]
		public void StatisticsSignInWithTheSharedAccountAndFillTheRows() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			// Marks the first use of statistics, which makes the window sign in with the shared
			// account stored below.
			form.adwordsfirstuse = true;
			foreach(string w in new[] { "coffee beans", "zzyzx" }) {
				form.keywordLV.Items.Add(new ListViewItem(new[] { w, "coffee", "not run", "not run", "not run" }));
			}
			Call(form, "statsB_Click", null, EventArgs.Empty);
			WaitForEnd(form);
			Assert.Equal("shared-adwords@example.com", form.setupstorage.free_adw_login);
			Assert.Equal("1", form.setupstorage.free_adw_id);
			foreach(ListViewItem row in form.keywordLV.Items) {
				// Fetched statistics are kept by keyword text.
				KNExpertAnalysisItem info = (KNExpertAnalysisItem)form.ea_adwordsinfo[row.Text];
				// Volume goes into column 2 with group separators and the cost into column 4 with
				// two decimals.
				Assert.Equal(info.searchVol.ToString("###,###,##0"), row.SubItems[2].Text);
				Assert.Equal(info.cpc.ToString("##0.00"), row.SubItems[4].Text);
			}
		}

		[Fact]
		public void EstimatorRowsGiveVolumeFromTheBarAndAveragesOfTheRanges() {
			KNMassiveKWList form = new KNMassiveKWList();
			form.setupstorage.adw_login = "tester@example.com";
			form.setupstorage.adw_pwd = "standin-secret";
			// A machine whose numbers take a decimal comma reads the costs the same.
			System.Globalization.CultureInfo culture = Thread.CurrentThread.CurrentCulture;
			// A culture with a decimal comma; the calculator must still read the page's dotted
			// costs.
			Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
			try {
				// Keywords are sent one per line.
				new Calculators.KNExpertAnalysisCalculator(form).AdwordsInfoSearch("garden\ncold brew");
			} finally {
				Thread.CurrentThread.CurrentCulture = culture;
			}
			// With an own account set, the shared account id stays empty.
			Assert.Equal("", form.setupstorage.free_adw_id);
			// The same page is fetched again so the expected numbers come from it.
			string page = UtilStore.Download_HTTPS_URL("https://adwords.google.com/select/main?cmd=TrafficEstimatorSandbox&keywords=garden%0acold+brew&language=en", form, true);
			System.Text.RegularExpressions.MatchCollection rows = System.Text.RegularExpressions.Regex.Matches(page,
				@"<td class=""kw"">([^<]+)</td>.*?width:(\d+)px.*?\$([\d.]+) - \$([\d.]+)</td>.*?<td class=""clicks"">(\d+) - (\d+)<");
			Assert.Equal(2, rows.Count);
			foreach(System.Text.RegularExpressions.Match row in rows) {
				KNExpertAnalysisItem item = (KNExpertAnalysisItem)form.ea_adwordsinfo[row.Groups[1].Value];
				// Volume is the bar width divided by 8 with integer division: a 100 px bar gives
				// 12.
				Assert.Equal(int.Parse(row.Groups[2].Value) / 8, item.searchVol);
				// Cost is the middle of the range: $0.50 - $1.50 gives 1.0, compared to six
				// decimals.
				Assert.Equal((double.Parse(row.Groups[3].Value) + double.Parse(row.Groups[4].Value)) / 2, item.cpc, 6);
				// Clicks are the middle of the range, truncated: 3 - 6 gives 4.
				Assert.Equal((int.Parse(row.Groups[5].Value) + int.Parse(row.Groups[6].Value)) / 2, item.clicks);
				Assert.Equal("lang_en", item.lang);
			}
			Assert.Equal(2, form.ea_adwordsinfo.Count);
		}

		[Fact]
		public void SetupTestsTheAdWordsAccountAndAppliesOnlyATestedOne() {
			KNMassiveKWList form = new KNMassiveKWList();
			KNSetupForm setup = new KNSetupForm(form);
			((TextBox)Field(setup, "adw_loginT")).Text = "tester@example.com";
			((TextBox)Field(setup, "adw_pwdT")).Text = "wrong";
			// A wrong password fails the account test and leaves adw_test false.
			ArrayList shown = Dialogs(() => Call(setup, "testAdwAcntB_Click", null, EventArgs.Empty));
			Assert.False(setup.adw_test);
			// Applying an untested account shows a message and stores no login.
			shown.AddRange(Dialogs(() => Call(setup, "applyB_Click", null, EventArgs.Empty)));
			Assert.Equal("", form.setupstorage.adw_login);
			((TextBox)Field(setup, "adw_pwdT")).Text = "standin-secret";
			shown.AddRange(Dialogs(() => Call(setup, "testAdwAcntB_Click", null, EventArgs.Empty)));
			Assert.True(setup.adw_test);
			// Called without Dialogs, since applying a tested account shows no message.
			Call(setup, "applyB_Click", null, EventArgs.Empty);
			// A new window reads the password back from the saved settings.
			Assert.Equal("standin-secret", new KNMassiveKWList().setupstorage.adw_pwd);
			// In order: the failed test, the refused apply and the passed test.
			Assert.Equal(3, shown.Count);
			Assert.Contains("is not correct", (string)shown[0]);
			Assert.Contains("is correct", (string)shown[2]);
		}

		[Fact]
		public void DensityOfAPageFiltersByWordsAndExcludesAWordForLater() {
			KNMassiveKWList form = new KNMassiveKWList();
			// Built with an empty second argument and the URL filled in below.
			KNKWDensity density = new KNKWDensity(form, "");
			density.Show();
			((TextBox)Field(density, "urlT")).Text = "www.beanbox.club/coffee-beans.html";
			// DensityThread runs here on the UI thread, so its message box is caught by the timer.
			ArrayList shown = Dialogs(() => density.DensityThread());
			Assert.Equal(new object[] { "Done" }, shown.ToArray());
			string[] words = Words(density.keywLV);
			Assert.Contains("coffee beans", words);
			Assert.Contains("coffee", words);
			// Column 1 holds the totals; they must be sorted from high to low, and no listed word
			// appears fewer than two times.
			int[] totals = density.keywLV.Items.Cast<ListViewItem>().Select(x => int.Parse(x.SubItems[1].Text)).ToArray();
			Assert.Equal(totals.OrderByDescending(x => x), totals);
			Assert.True(totals.All(x => x >= 2));
			ListViewItem top = density.keywLV.Items.Cast<ListViewItem>().First(x => x.Text == "coffee beans");
			Assert.NotEqual("0", top.SubItems[4].Text);

			// The second choice of the word filter leaves only rows of more than one word.
			density.maxwordsS.SelectedIndex = 1;
			Assert.All(Words(density.keywLV), x => Assert.Contains(" ", x));
			// Sets the word a right-click on its row would set.
			density.GetType().GetField("contentMenuStr", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(density, "coffee beans");
			// This menu item moves the word into the exclude list and off the list.
			Call(density, "menuItem1_Click", null, EventArgs.Empty);
			Assert.DoesNotContain("coffee beans", Words(density.keywLV));
			// A page that is not there shows no rows, not the last page's.
			((TextBox)Field(density, "urlT")).Text = "www.beanbox.club/nothing-here.html";
			Assert.StartsWith("Data unavailable", (string)Dialogs(() => density.DensityThread())[0]);
			// A failed page also clears the rows of the last one.
			Assert.Empty(density.keywLV.Items);
			density.Close();
			// A new window finds the excluded word in the saved exclude list.
			Assert.NotNull(new KNMassiveKWList().exlstorage.exclList["coffee beans"]);

			// Each part of a page counts a word as a whole word, as the whole page does, not inside longer words.
			Calculators.SERPDensityCalculator calculator = new Calculators.SERPDensityCalculator(form);
			Hashtable counts = new Hashtable();
			calculator.getWordCounts(calculator.parsePage("<html><head><title>Brew</title></head><body>brew brewing brew</body></html>", "", true), counts);
			SERPWord brew = (SERPWord)counts["brew"];
			// The body counts "brew" twice but not inside "brewing", the title once, total 3.
			Assert.Equal(new[] { 2, 1, 3 }, new[] { brew.body, brew.title, brew.total });
		}

		/// <summary>
		/// Waits up to 5 s for the browser's document, then gives its address and body markup in
		/// one string so a check can look at both.
		/// </summary>
		static string Shown(Form form, string browser) {
			AxSHDocVw.AxWebBrowser b = (AxSHDocVw.AxWebBrowser)Field(form, browser);
			for(int i = 0; i < 100 && b.Document == null; i++) {
				Application.DoEvents();
				Thread.Sleep(50);
			}
			return b.LocationURL + " " + ((MSHTML.IHTMLDocument2)b.Document).body.innerHTML;
		}

		[Fact]
		public void ToolsAndTrendShowTheirPagesForASiteAndForAWord() {
			KNMassiveKWList form = new KNMassiveKWList();
			// The tool windows take the current menu text and type when they are made, so each is
			// built right after its SetContentMenu.
			form.SetContentMenu("beanbox.club");
			Assert.Equal(KNMassiveKWList.CMENU_WEBSITE, form.contentMenuType);
			KNServerTool whois = new KNServerTool(form, KNServerTool.TOOL_WHOIS_Plus);
			KNTrafficTrend site = new KNTrafficTrend(form);
			form.SetContentMenu("coffee beans");
			Assert.Equal(KNMassiveKWList.CMENU_WORD, form.contentMenuType);
			KNServerTool rank = new KNServerTool(form, KNServerTool.TOOL_SE_Rank_Checker);
			KNTrafficTrend word = new KNTrafficTrend(form);
			foreach(Form shown in new Form[] { whois, site, rank, word }) shown.Show();
			Assert.StartsWith("http://whois.domaintools.com/beanbox.club ", Shown(whois, "toolBROW"));
			Assert.Contains("<img src=\"http://traffic.alexa.com/graph?w=580&h=260&r=6m&u=beanbox.club\">", Shown(site, "trendBROW"));
			string ranks = Shown(rank, "toolBROW");
			Assert.StartsWith("http://tools.example/seotools/serankchecker/index.php?knf=1&keyword=coffee+beans ", ranks);
			Assert.Contains("<td>coffee grinder</td>", ranks);
			Assert.Contains("coffee beans</b> Search Volume index", Shown(word, "trendBROW"));
		}

		[Fact]
		public void ABuiltListHoldsASiteRowWhichARightClickTakesAsASite() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			form.keywT.Text = "herb compost";
			form.maxkeywordsCN.Value = 20;
			Call(form, "buildB_Click", null, EventArgs.Empty);
			WaitForEnd(form);
			// The first row whose keyword holds a dot.
			ListViewItem site = form.keywordLV.Items.Cast<ListViewItem>().First(x => x.Text.Contains("."));
			// The menu stays open until it is hidden (Mono's ContextMenu.Hide is internal); its loop runs this.
			form.BeginInvoke(new MethodInvoker(() => Call(Field(form, "contextMenu1"), "Hide")));
			// A right-click two pixels inside that row.
			Call(form, "keywordLV_MouseDown", form.keywordLV, new MouseEventArgs(MouseButtons.Right, 1, site.Bounds.X + 2, site.Bounds.Y + 2, 0));
			Assert.Equal(KNMassiveKWList.CMENU_WEBSITE, form.contentMenuType);
			Assert.Equal(site.Text, form.contentMenuStr);
		}

		[Fact]
		public void UpdateDownloadsTheFileThroughTheSetupProxy() {
			KNMassiveKWList form = new KNMassiveKWList();
			form.setupstorage.proxyUse = true;
			form.setupstorage.proxyServer = "127.0.0.1";
			// The proxy port comes from the STUB_PORT environment variable.
			form.setupstorage.proxyPort = Environment.GetEnvironmentVariable("STUB_PORT");
			// The downloaded file is named with today's day, month and year.
			string file = AppPath + "/update_" + DateTime.Now.ToString("dd_MM_yyyy") + ".exe";
			// Deleted first so the check below reads this run's download.
			File.Delete(file);
			KNUpdateDownloader update = new KNUpdateDownloader(form);
			ArrayList shown = Dialogs(delegate {
				update.Show();
				// Waits up to 5 s for the stop button to be disabled, which ends the download.
				for(int i = 0; i < 100 && ((Button)Field(update, "stopB")).Enabled; i++) {
					Application.DoEvents();
					Thread.Sleep(50);
				}
			});
			// Only one message appears, the one saying the update can be installed.
			Assert.Equal(new object[] { "You are able to install updates now." }, shown.ToArray());
			Assert.True(((Button)Field(update, "installB")).Enabled);
			Assert.StartsWith("Update of program 1 from version 1.0", File.ReadAllText(file));
		}

		[Fact]
		public void PrintPreviewShowsThePageSetInPageSetup() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			ArrayList landscape = new ArrayList();
			// The pages of the window's one print of the list.
			((PrintDocument)Field(Field(form, "printavto"), "m_printDoc")).PrintPage += (sender, e) => landscape.Add(e.PageSettings.Landscape);
			// Mono's page set-up dialog is answered with landscape, and the preview closed.
			Dialogs(delegate {
				// One handler serves both menu items and tells them apart by the sender.
				Call(form, "printMI_Click", Field(form, "pageSetupMI"), EventArgs.Empty);
				Call(form, "printMI_Click", Field(form, "previewMI"), EventArgs.Empty);
			}, open => {
				if(open is PrintPreviewDialog) {
					open.Close();
				} else if(open.Text == "Page Setup") {
					((RadioButton)open.Controls.Find("radio_landscape", true)[0]).Checked = true;
					((Button)open.Controls.Find("button_ok", true)[0]).PerformClick();
				}
			});
			// One page was printed in the preview, in landscape.
			Assert.Equal(new object[] { true }, landscape.ToArray());
		}

		/// <summary>
		/// Waits up to 1 s for the window to be disposed.
		/// </summary>
		static void WaitForClose(Form form) {
			for(int i = 0; i < 20 && !form.IsDisposed; i++) {
				Application.DoEvents();
				Thread.Sleep(50);
			}
		}

		[Fact]
		public void AnUnregisteredStartOpensTheRegistrationWhichTheServerRefusesAndEndsWhenItIsClosed() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			// 0 until the registration form is filled, 1 while its request runs, 2 after it. The
			// checks keep ticks inside the nested dialog from filling or closing the form early.
			int step = 0;
			ArrayList shown = new ArrayList();
			shown.AddRange(Dialogs(() => Call(form, "KNMassiveKWList_Load", form, EventArgs.Empty), open => {
				RegistrationForm reg = open as RegistrationForm;
				if(reg != null && step == 0) {
					step = 1;
					((TextBox)Field(reg, "nameT")).Text = "Local Tester";
					reg.emailT.Text = reg.confirmEmailT.Text = "tester@example.com";
					reg.licenseT.Text = "MKL-0001";
					((CheckBox)Field(reg, "checkBox1")).Checked = true;
					// The dialog's message box comes inside this tick, so another timer closes it.
					shown.AddRange(Dialogs(() => Call(reg, "regB_Click", null, EventArgs.Empty)));
					step = 2;
				} else if(reg != null && step == 2) {
					// Closing the registration after the refusal ends the start.
					reg.Close();
				}
			}));
			WaitForClose(form);
			Assert.Equal(2, step);
			// The one message is the server's refusal of the licence.
			Assert.Single(shown);
			Assert.StartsWith("License Info is not valid", (string)shown[0]);
			Assert.True(form.IsDisposed);
			// The refused licence is not kept and no settings file is written.
			Assert.Equal("", form.setupstorage.reglicense);
			Assert.False(File.Exists(AppPath + "mkl_settings.ini"));
		}

		[Fact]
		public void AStoredLicenceTheServerRefusesEndsTheStartAsAnEmptyOneAfterTheNotice() {
			KNSetupStorage settings = new KNSetupStorage();
			settings.reglicense = "MKL-0001";
			settings.affid = "77";
			// Written to the settings file before the window is made, so the window loads this
			// licence and affiliate id.
			new KNSerializator().IniSerialize(settings, settings.filename);
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			bool asked = false;
			Dialogs(() => Call(form, "KNMassiveKWList_Load", form, EventArgs.Empty), open => {
				if(open is RegistrationForm) {
					asked = true;
					open.Close();
				}
			});
			WaitForClose(form);
			// The refused licence brings up the registration form, which is closed here.
			Assert.True(asked);
			Assert.True(form.IsDisposed);
			// The notice fields hold the server's message even though the window was disposed.
			Assert.Equal("Notice for program 1", form.messageTitle.Text);
			Assert.Equal("This notice comes from the local stand-in server.\n\nUser 0", form.messageText.Text);
			Assert.Equal("Read the news", form.messageURL.Text);
			// The news link ends with the stored affiliate id.
			Assert.EndsWith("index.php?p=news&affID=77", form.serverinterface.messageLink);
		}
	}
}
