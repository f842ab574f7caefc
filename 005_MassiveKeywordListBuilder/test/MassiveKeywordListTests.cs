using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Web;
using System.Windows.Forms;
using MassiveKeywordListBuilder.Items;
using MassiveKeywordListBuilder.Storages;
using MassiveKeywordListBuilder.Util;
using Xunit;

// The tests share the settings and exclude list files next to the program.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace MassiveKeywordListBuilder.Tests {
	public class MassiveKeywordListTests {
		static string AppPath = new KNSerializator().GetApplicationPath();

		public MassiveKeywordListTests() {
			File.Delete(AppPath + "mkl_settings.ini");
			File.Delete(AppPath + "mlb_excllist.dat");
			UtilStore._cookies = new CookieContainer();
		}

		static void Call(object target, string method, params object[] args) {
			target.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(target, args);
		}

		static object Field(object target, string name) {
			return target.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(target);
		}

		static string B64(string s) {
			return Convert.ToBase64String(Encoding.ASCII.GetBytes(s));
		}

		[Fact]
		public void SettingsKeepTheirValuesThroughTheIniFile() {
			KNSetupStorage s = new KNSetupStorage();
			Assert.Equal("0", s.GetVolumeSerial("C"));
			Assert.EndsWith(Path.DirectorySeparatorChar.ToString(), AppPath);
			s.maxThreads = 7;
			s.proxyUse = true;
			s.regname = "A = B\nC";
			s.AddSearchKeyword("seo");
			new KNSerializator().IniSerialize(s, "test_settings.ini");
			s.maxThreads = 8;
			new KNSerializator().IniSerialize(s, "test_settings.ini");

			KNSetupStorage l = (KNSetupStorage)new KNSerializator().IniLoad(new KNSetupStorage(), "test_settings.ini");
			Assert.Equal(8, l.maxThreads);
			Assert.True(l.proxyUse);
			Assert.Equal("A = B\nC", l.regname);
			Assert.Equal("seo", l.searchkeywords[0]);
			Assert.Null(l.searchkeywords[1]);
			string[] lines = File.ReadAllLines(AppPath + "test_settings.ini");
			Assert.Single(lines, x => x.StartsWith("maxThreads="));
			IniFile ini = new IniFile(AppPath + "test_settings.ini");
			Assert.Equal("8", ini.IniReadValue("knsetupstorage", "MAXTHREADS"));
			Assert.Null(ini.IniReadValue("KNSetupStorage", "nokey"));
			Assert.Null(ini.IniReadValue("Other", "maxThreads"));
		}

		[Fact]
		public void SetupAppliesThreadsDelayAndProxyAndTheNextStartKeepsThem() {
			KNMassiveKWList form = new KNMassiveKWList();
			KNSetupForm setup = new KNSetupForm(form);
			setup.maxThreadsTB.Value = 5;
			setup.delayFactorTB.Value = 7;
			((TextBox)Field(setup, "proxyServerT")).Text = "proxy.local";
			((TextBox)Field(setup, "proxyPortT")).Text = "3128";
			((CheckBox)Field(setup, "proxyUseCB")).Checked = true;
			Call(setup, "applyB_Click", null, EventArgs.Empty);

			KNMassiveKWList again = new KNMassiveKWList();
			Assert.Equal(5, again.setupstorage.maxThreads);
			Assert.Equal(7000, again.setupstorage.delayFactorTB);
			Assert.Equal("proxy.local", again.setupstorage.proxyServer);
			Assert.Equal("3128", again.setupstorage.proxyPort);
			Assert.True(again.setupstorage.proxyUse);
			Assert.Equal(5, new KNSetupForm(again).maxThreadsTB.Value);
		}

		[Fact]
		public void UtilStoreStringRules() {
			UtilStore u = new UtilStore();
			Assert.Equal(" b ", u.GetBetween("a [ b ] c ]", "[", "]"));
			Assert.Equal("", u.GetBetween("a [ b", "[", "]"));
			Assert.Equal("a  c ]", u.DeleteBetween("a [ b ] c ]", "[", "]"));
			Assert.Equal("x y", u.DeleteAllBetween("x<script>1</script> <script>2</script>y", "<script", "</script>"));
			Assert.Equal(3, u.StrCount("aaaaaaa", "aa"));
			Assert.Equal("Hello world", u.StripTags("<p class=\"x\">Hello <b>world</b></p>"));
			Assert.Equal("c sharp tips", u.clear_keyword("  C#  Sharp -- Tips! "));
			Assert.Equal(new[] { "a", "", "b" }, u.SplitByString("a<br><br>b", "<br>"));
			Assert.Equal("a\nb", u.implode("\n", new ArrayList(new[] { "a", "b" })));
			Assert.Equal("www.example.com", u.ParseURL("http://WWW.Example.com:80/page?q=1")["host"]);
			Assert.Equal("example.com", u.ParseURL("example.com/page")["host"]);
			Assert.Equal("", u.ParseURL("seo tools")["host"]);
		}

		[Fact]
		public void DownloadsGoThroughTheSetupProxyKeepCookiesAndGiveEmptyOnFailure() {
			KNMassiveKWList form = new KNMassiveKWList();
			using(LocalProxy proxy = new LocalProxy(url => "page " + url, "Set-Cookie: sid=42; path=/\r\n")) {
				form.setupstorage.proxyUse = true;
				form.setupstorage.proxyServer = "127.0.0.1";
				form.setupstorage.proxyPort = proxy.Port.ToString();
				Assert.Equal("page http://www.example.com/a", UtilStore.DownloadURL("http://www.example.com/a", form, true));
				UtilStore.DownloadURL("http://www.example.com/b", form, true);
				Assert.StartsWith("GET http://www.example.com/a ", (string)proxy.requests[0]);
				Assert.Contains("Cookie: sid=42", (string)proxy.requests[1]);
			}
			Assert.Equal("", UtilStore.DownloadURL("http://www.example.com/a", form, true));
		}

		/// <summary>
		/// A page in the related searches' formats of all three engines, naming "q tools" and
		/// "q tips" for the query q.
		/// </summary>
		static string RelatedPage(string url) {
			Uri uri = new Uri(url);
			string q = HttpUtility.ParseQueryString(uri.Query)[uri.Host == "search.lycos.com" ? "query" : "q"];
			return "<table><tr><td class=\"p5_0\"><a href=\"/r\">" + q + " tools</a></td><td class=\"p5_0\"><a href=\"/r\">" + q + " tips</a></td></tr></table>"
				+ "<div class=\"rslts_zoomitm\"><a href=\"/r\">" + q + " tools</a></div><div class=\"rslts_zoomitm\"><a href=\"/r\">" + q + " tips</a></div>"
				+ "<h2>Narrow Your Search</h2><ul><li>" + q + " tools</li><li>" + q + " tips</li></ul>";
		}

		static void WaitForEnd(KNMassiveKWList form) {
			Button buildB = (Button)Field(form, "buildB");
			for(int i = 0; i < 600 && !buildB.Enabled; i++) {
				Application.DoEvents();
				Thread.Sleep(50);
			}
			Application.DoEvents();
			Assert.True(buildB.Enabled);
		}

		[Fact]
		public void BuildListGrowsTheSeedUpToTheMaximumWithoutExcludedWordsAndKeepsTheSearch() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			using(LocalProxy proxy = new LocalProxy(RelatedPage)) {
				form.setupstorage.proxyUse = true;
				form.setupstorage.proxyServer = "127.0.0.1";
				form.setupstorage.proxyPort = proxy.Port.ToString();
				form.exlstorage.exclList.Add("seo tips", "seo tips");
				form.keywT.Text = "SEO";
				form.maxkeywordsCN.Value = 10;
				Call(form, "buildB_Click", null, EventArgs.Empty);
				WaitForEnd(form);
			}
			// The calculator counts the seed and excluded words towards the maximum, the list shows
			// at most the maximum.
			Assert.InRange(form.keywordLV.Items.Count, 8, 10);
			string[] words = form.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text).ToArray();
			Assert.Contains("seo tools", words);
			Assert.DoesNotContain("seo tips", words);
			Assert.All(form.keywordLV.Items.Cast<ListViewItem>(), x => Assert.StartsWith(x.SubItems[1].Text + " ", x.Text));
			Assert.Equal("not run", form.keywordLV.Items[0].SubItems[2].Text);

			KNMassiveKWList again = new KNMassiveKWList();
			Assert.Equal(new object[] { "SEO" }, again.keywT.Items.Cast<object>().ToArray());
		}

		[Fact]
		public void StopEndsTheWorkersAndTheListStaysAsItIs() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			using(LocalProxy proxy = new LocalProxy(url => { Thread.Sleep(100); return RelatedPage(url); })) {
				form.setupstorage.proxyUse = true;
				form.setupstorage.proxyServer = "127.0.0.1";
				form.setupstorage.proxyPort = proxy.Port.ToString();
				form.keywT.Text = "seo";
				Call(form, "buildB_Click", null, EventArgs.Empty);
				for(int i = 0; i < 100 && form.keywordLV.Items.Count < 4; i++) {
					Application.DoEvents();
					Thread.Sleep(50);
				}
				Call(form, "stopB_Click", null, EventArgs.Empty);
				WaitForEnd(form);
				int count = form.keywordLV.Items.Count;
				for(int i = 0; i < 20; i++) {
					Application.DoEvents();
					Thread.Sleep(50);
				}
				Assert.Equal(count, form.keywordLV.Items.Count);
				Assert.StartsWith("Stopped.", ((Label)Field(form, "statusL")).Text);
			}
		}

		[Fact]
		public void SearchHistoryListsEachKeywordOnceNewestFirst() {
			KNMassiveKWList form = new KNMassiveKWList();
			form.setupstorage.AddSearchKeyword("a");
			form.setupstorage.AddSearchKeyword("b");
			form.setupstorage.AddSearchKeyword("c");
			form.setupstorage.AddSearchKeyword("a");
			form.keywT.Text = "typed";
			form.FillSearchHistory();
			Assert.Equal(new object[] { "a", "c", "b" }, form.keywT.Items.Cast<object>().ToArray());
			Assert.Equal("typed", form.keywT.Text);
		}

		[Fact]
		public void ExcludeListIsKeptAndFiltersNewKeywordsWithTheStopWordsAndRepeats() {
			KNMassiveKWList form = new KNMassiveKWList();
			Assert.NotNull(form.exlstorage.defexclList["the"]);
			form.exlstorage.exclList.Add("cheap seo", "cheap seo");
			form.exlstorage.usedefexcl = false;
			form.exlstorage.Save(AppPath + "mlb_excllist.dat");

			KNMassiveKWList again = new KNMassiveKWList();
			Assert.NotNull(again.exlstorage.exclList["cheap seo"]);
			Assert.Null(again.exlstorage.defexclList["the"]);
			ArrayList items = new ArrayList();
			foreach(string w in new[] { "the", "cheap seo", "seo" }) {
				KNMassKWItem item = new KNMassKWItem();
				item.keyword = w;
				item.parent_keyword = "x";
				items.Add(item);
			}
			again.RecalculateMassKWListCalculatedProgress(items, 3, false);
			again.RecalculateMassKWListCalculatedProgress(items, 3, false);
			Assert.Equal(new[] { "the", "seo" }, again.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text).ToArray());

			form.keywordLV.Items.Clear();
			form.RecalculateMassKWListCalculatedProgress(items, 3, false);
			Assert.Equal(new[] { "seo" }, form.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text).ToArray());
		}

		[Fact]
		public void ColumnsSortAsNumbersOrTextAndReverseOnASecondClick() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.keywordLV.Handle;
			foreach(string[] row in new[] { new[] { "b", "1,200" }, new[] { "c", "n/a" }, new[] { "a", "300" } }) {
				form.keywordLV.Items.Add(new ListViewItem(new[] { row[0], "p", row[1], "", "" }));
			}
			Func<string> order = () => string.Join("", form.keywordLV.Items.Cast<ListViewItem>().Select(x => x.Text));
			Call(form, "keywordLV_ColumnClick", form.keywordLV, new ColumnClickEventArgs(2));
			Assert.Equal("cab", order());
			Call(form, "keywordLV_ColumnClick", form.keywordLV, new ColumnClickEventArgs(2));
			Assert.Equal("bac", order());
			Call(form, "keywordLV_ColumnClick", form.keywordLV, new ColumnClickEventArgs(0));
			Assert.Equal("abc", order());
		}

		[Fact]
		public void StatisticsFillTheRowsFoundAndMarkTheOthers() {
			KNMassiveKWList form = new KNMassiveKWList();
			ArrayList items = new ArrayList();
			foreach(string w in new[] { "seo", "rare" }) {
				ListViewStatItem statitem = new ListViewStatItem();
				statitem.keyword = w;
				statitem.item = form.keywordLV.Items.Add(new ListViewItem(new[] { w, "", "not run", "not run", "not run" }));
				items.Add(statitem);
			}
			KNExpertAnalysisItem info = new KNExpertAnalysisItem();
			info.searchVol = 1200;
			info.clicks = 35;
			info.cpc = 1.5;
			form.ea_adwordsinfo["seo"] = info;
			form.RecalculateMassKWStatsCalculatedProgress(items, 2, 2);
			Assert.Equal(new[] { "seo", "", "1,200", "35", "1.50" }, form.keywordLV.Items[0].SubItems.Cast<ListViewItem.ListViewSubItem>().Select(x => x.Text).ToArray());
			Assert.Equal("n/a", form.keywordLV.Items[1].SubItems[2].Text);
		}

		[Fact]
		public void ContextMenuTreatsHostNamesAsSitesForTheTools() {
			KNMassiveKWList form = new KNMassiveKWList();
			form.SetContentMenu("example.com");
			Assert.Equal(KNMassiveKWList.CMENU_WEBSITE, form.contentMenuType);
			Assert.Equal("http://whois.domaintools.com/example.com", new KNServerTool(form, KNServerTool.TOOL_WHOIS_Plus).url);
			form.SetContentMenu("seo tools");
			Assert.Equal(KNMassiveKWList.CMENU_WORD, form.contentMenuType);
			Assert.EndsWith("&keyword=seo+tools", new KNServerTool(form, KNServerTool.TOOL_SE_Rank_Checker).url);
		}

		[Fact]
		public void AnUnregisteredStartOpensTheRegistrationAndEndsWhenItIsClosedUnregistered() {
			KNMassiveKWList form = new KNMassiveKWList();
			IntPtr handle = form.Handle;
			form.serverinterface.mainURL = "http://localhost:1/";
			bool shown = false;
			System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
			timer.Interval = 100;
			timer.Tick += delegate {
				foreach(Form open in Application.OpenForms.Cast<Form>().ToArray()) {
					if(open is RegistrationForm) {
						shown = true;
						open.Close();
					}
				}
			};
			timer.Start();
			Call(form, "KNMassiveKWList_Load", form, EventArgs.Empty);
			timer.Stop();
			for(int i = 0; i < 20 && !form.IsDisposed; i++) {
				Application.DoEvents();
				Thread.Sleep(50);
			}
			Assert.True(shown);
			Assert.True(form.IsDisposed);
			Assert.Equal("", form.setupstorage.reglicense);
		}

		[Fact]
		public void StartShowsTheNoticeAndTheDistributorAndAsksForTheAffiliateId() {
			KNMassiveKWList form = new KNMassiveKWList();
			form.setupstorage.reglicense = "L-1";
			form.setupstorage.affid = "77";
			form.setupstorage.disid = "5";
			form.serverinterface.mainURL = "http://vendor.example/";
			string notice = "<?xml version=\"1.0\"?><messages><message><link>" + B64("http://vendor.example/news") + "</link><hyptitle>" + B64("Read more")
				+ "</hyptitle><title>" + B64("News") + "</title><content1>" + B64("Line one") + "</content1><content2></content2><content3></content3>"
				+ "<image></image><type>" + B64("0") + "</type></message></messages>";
			IWebProxy system = WebRequest.DefaultWebProxy;
			using(LocalProxy proxy = new LocalProxy(url => url.Contains("get.php") ? notice : "ok|12|77|1.0|x|http://dist.example|Dist [palka} Inc|0")) {
				WebRequest.DefaultWebProxy = new WebProxy("127.0.0.1", proxy.Port);
				try {
					Call(form, "KNMassiveKWList_Load", form, EventArgs.Empty);
				} finally {
					WebRequest.DefaultWebProxy = system;
				}
				Assert.Contains("get.php?affID=77&", (string)proxy.requests[0]);
			}
			Assert.Equal("News", form.messageTitle.Text);
			Assert.Equal("Line one", form.messageText.Text);
			Assert.Equal("Read more", form.messageURL.Text);
			Assert.Equal("http://dist.example", form.distributorLink.Text);
			Assert.Equal("Dist | Inc", form.distributorT.Text);
			Assert.Equal("12", form.setupstorage.userid);
		}
	}
}
