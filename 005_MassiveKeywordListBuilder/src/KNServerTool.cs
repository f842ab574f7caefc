/*
 * Shows one web-based tool, chosen by a numeric code, inside an embedded browser control. The
 * constructor sets the window title and builds a query address from the parent form's current
 * selection (a word or a website) and its language settings. When the window is first shown, a
 * background thread calls loadBrow, which runs the navigation on the window's thread. Browser
 * events then drive the status label: DownloadBegin shows it, NavigateError sets loaderror, and
 * DownloadComplete hides it or shows an error message. DownloadComplete can also repeat the first
 * navigation once after a campaign-summary redirect. The back, forward and refresh buttons clear
 * loaderror before they navigate.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Threading;
using AxSHDocVw;
using MSHTML;
using System.Diagnostics;
using System.Runtime.InteropServices;
using MassiveKeywordListBuilder.Util;
using System.Web;

namespace MassiveKeywordListBuilder
{
	public class KNServerTool : System.Windows.Forms.Form
	{

		/// <summary>
		/// Built by the constructor and read again by loadBrow on every navigation, including the
		/// automatic repeat in DownloadComplete. It stays empty when the tool code matches no
		/// branch.
		/// </summary>
		public String url = "";
		/// <summary>
		/// Set by NavigateError and read by DownloadComplete to choose between hiding the label and
		/// showing the error text. It is cleared only by the constructor and by the back, forward
		/// and refresh buttons.
		/// </summary>
		public bool loaderror = false;
		private System.ComponentModel.Container components = null;
		private KNMassiveKWList mainform = null;

		/// <summary>
		/// Allows one repeat of the original navigation when a download completes on the
		/// campaign-summary page. It is cleared when used and set again each time a download
		/// completes on the login page, so a later pass through login re-arms it.
		/// </summary>
		public bool must_adw_redirect = true;

		private AxSHDocVw.AxWebBrowser toolBROW;
		private System.Windows.Forms.Button adwordsforwardB;
		private System.Windows.Forms.Button adwordsbackB;
		private System.Windows.Forms.Button printB;

		private System.Windows.Forms.Button button1;

		private System.Windows.Forms.Label loadL;

		/// <summary>
		/// Tool codes for the constructor, each tested by its own if statement. A code that matches
		/// no branch leaves url empty and the title at its designer default.
		/// </summary>
		public const int TOOL_SE_Rank_Checker = 1;
		public const int TOOL_Advanced_KW_Rank_Checker = 2;
		public const int TOOL_Common_Words_Google_Rank_Checking = 3;
		public const int TOOL_Page_Text_Rank_Checker = 4;
		public const int TOOL_Multiple_Keyword_Phrase_Rank_Checker = 5;
		public const int TOOL_Spider_Tester_Tool = 6;
		public const int TOOL_Search_Engine_Saturation = 7;
		public const int TOOL_Page_Comparison_Tool = 8;
		public const int TOOL_Link_Suggest_Tool = 9;
		public const int TOOL_Link_Popularity_Comparison_Tool = 10;
		public const int TOOL_Meta_Tag_Generator = 11;
		public const int TOOL_WHOIS_Plus = 12;
		public const int TOOL_Link_Harvester = 13;
		public const int TOOL_Keyword_Misspelling_Generator = 14;
		public const int TOOL_Competition_Finder = 15;
		public const int TOOL_Authority_Finder = 16;
		public const int TOOL_View_URLs_Google_Back_Links = 17;
		/// <summary>
		/// These variants reuse the leading digits of base code 17 or 18 and add one digit.
		/// </summary>
		public const int TOOL_View_URLs_Yahoo_Back_Links = 171;
		public const int TOOL_View_URLs_MSN_Back_Links = 172;
		public const int TOOL_View_URLs_Google_Indexed_Pages = 18;
		public const int TOOL_View_URLs_Yahoo_Indexed_Pages = 181;
		public const int TOOL_View_URLs_MSN_Indexed_Pages = 182;
		public const int TOOL_View_Overture_Top_Bids = 19;
		public const int TOOL_View_Google_Adwords_Traffic_Estimator = 20;
		public const int TOOL_Top_Sites_Meta_Tag_Keywords = 21;
		public const int TOOL_View_URLs_Back_Links6 = 22;
		public const int TOOL_View_URLs_Back_Links7 = 23;
		public const int TOOL_View_URLs_Back_Links8 = 24;
		public const int TOOL_View_URLs_Back_Links9 = 25;




		//*************************************************
		//KNServerTool:  Constructor.
		//*************************************************
		public KNServerTool(KNMassiveKWList parentform, int tool)
		{

			// Must run first, because toolBROW and loadL are sized and set further down.
			InitializeComponent();

			//Specify parent form.
			this.mainform = parentform;

			// Each branch sets the title and a base address that ends in "&". The selection in
			// mainform.contentMenuStr is URL-encoded and appended as one parameter, with the
			// parameter name picked by contentMenuType.
			if (tool == TOOL_SE_Rank_Checker) {
				this.Text = "SE Rank Checker";
				url = "http://tools.example/seotools/serankchecker/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "keyword=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
				else {
					url += "website=" + HttpUtility.UrlEncode(mainform.contentMenuStr.Replace("http://",""));
				}
			}
			if (tool == TOOL_Multiple_Keyword_Phrase_Rank_Checker) {
				this.Text = "Multiple Keyword Phrase Rank Checker";
				url = "http://tools.example/seotools/multrankchecker/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "keys[1]=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
				else {
					url += "website=" + HttpUtility.UrlEncode(mainform.contentMenuStr.Replace("http://",""));
				}
			}
			if (tool == TOOL_Advanced_KW_Rank_Checker) {
				this.Text = "Advanced KW Rank Checker";
				url = "http://tools.example/seotools/advserankchecker/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "keyword=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
				else {
					url += "website=" + HttpUtility.UrlEncode(mainform.contentMenuStr.Replace("http://",""));
				}
			}
			if (tool == TOOL_Common_Words_Google_Rank_Checking) {
				this.Text = "Common Words Rank Checker";
				url = "http://tools.example/seotools/commonwordrankchecker/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "website=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Page_Text_Rank_Checker) {
				this.Text = "Page Text Rank Checker";
				url = "http://tools.example/seotools/pagetextrankchecker/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "website=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Spider_Tester_Tool) {
				this.Text = "Spider Tester";
				url = "http://tools.example/seotools/spidertester/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "url=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Search_Engine_Saturation) {
				this.Text = "Search Engine Saturation";
				url = "http://tools.example/seotools/sesaturation/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "urls[0]=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Page_Comparison_Tool) {
				this.Text = "Page Comparison";
				url = "http://tools.example/seotools/pagecomparison/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "urls=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Link_Suggest_Tool) {
				this.Text = "Link Suggest";
				url = "http://tools.example/seotools/linksuggestion/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "keyword=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Link_Popularity_Comparison_Tool) {
				this.Text = "Link Popularity Comparison";
				url = "http://tools.example/seotools/linkpopularitycomparison/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "urls[0]=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			// No parameter is added, whatever the selection is.
			if (tool == TOOL_Meta_Tag_Generator) {
				this.Text = "Meta Tag Generator";
				url = "http://tools.example/seotools/metataggenerator/index.php?knf=1&";
			}
			if (tool == TOOL_WHOIS_Plus) {
				this.Text = "WHOIS Plus";
				url = "http://whois.domaintools.com/";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					// Appended to the path as it stands, without URL encoding.
					url += mainform.contentMenuStr;
				}
			}
			if (tool == TOOL_Link_Harvester) {
				this.Text = "Link Harvester";
				url = "http://tools.example/seotools/linkharvester/backlinks.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WEBSITE) {
					url += "query=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Keyword_Misspelling_Generator) {
				this.Text = "Keyword Misspelling Generator";
				url = "http://tools.example/seotools/misspellinggenerator/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "user_input=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Competition_Finder) {
				this.Text = "Competition Finder";
				url = "http://tools.example/seotools/competitionfinder/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "queries=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_Authority_Finder) {
				this.Text = "Authority Finder";
				url = "http://tools.example/seotools/myriadsearch/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "query=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			if (tool == TOOL_View_URLs_Google_Back_Links) {
				this.Text = "View URL's Google Back Links";
				String host = mainform.contentMenuStr.Replace("http://","");
				host = "link:" + host;
				// The lr parameter is added only when googlelangstr is non-empty.
				url = "http://www.google.com/search?hl=en&q=" + HttpUtility.UrlEncode(host) + (mainform.setupstorage.googlelangstr == "" ? "" : "&lr=" + mainform.setupstorage.googlelangstr);
			}
			if (tool == TOOL_View_URLs_Yahoo_Back_Links) {
				this.Text = "View URL's Yahoo Back Links";
				String host = mainform.contentMenuStr.Replace("http://","");
				// Keeps the full path, adds no operator and ignores the language settings.
				url="http://siteexplorer.search.yahoo.com/search?p=" + HttpUtility.UrlEncode(host) + "&bwm=i&bwmo=d&bwmf=s&fr=sfp&fr2=seo-rd-se";
			}
			if (tool == TOOL_View_URLs_MSN_Back_Links) {
				UtilStore store = new UtilStore();
				System.Collections.Hashtable host_list = store.ParseURL(mainform.contentMenuStr);
				// If ParseURL yields an empty host, the raw selection without a path is used as the
				// host for the -site: exclusion.
				if (host_list["host"].ToString() == "" && mainform.contentMenuStr.IndexOf("/") < 0)
						host_list["host"] = mainform.contentMenuStr;
				this.Text = "View URL's MSN Back Links";
				String host = mainform.contentMenuStr.Replace("http://","");
				host = "link:" + host;
				// The link: term, the -site: exclusion and the optional " language:" suffix are
				// encoded together as one q value, for example "link:site.test/a -site:site.test".
				url = "http://search.live.com/results.aspx?mkt=en-us&FORM=LVSP&q=" + HttpUtility.UrlEncode(host + " -site:" + host_list["host"].ToString() + (mainform.setupstorage.msnlangstr == "" ? "" : " language:" + mainform.setupstorage.msnlangstr));
			}
			if (tool == TOOL_View_URLs_Google_Indexed_Pages) {
				this.Text = "View URL's Google Indexed Pages";
				String host = mainform.contentMenuStr.Replace("http://","");
				host = "site:" + host;
				// Split always returns at least one element, even for an empty string. hosts[0] is
				// the text before the first slash, so site:site.test/a/b becomes site:site.test.
				// Because "site:" is added before the split, it stays in hosts[0].
				String[] hosts=host.Split("/".ToCharArray());
				url = "http://www.google.com/search?hl=en&q=" + HttpUtility.UrlEncode(hosts[0]) + (mainform.setupstorage.googlelangstr == "" ? "" : "&lr=" + mainform.setupstorage.googlelangstr);
			}
			if (tool == TOOL_View_URLs_Yahoo_Indexed_Pages) {
				this.Text = "View URL's Yahoo Indexed Pages";
				String host = mainform.contentMenuStr.Replace("http://","");
				// This search is given the bare host in hosts[0], without a site: operator.
				String[] hosts=host.Split("/".ToCharArray());
				url="http://siteexplorer.search.yahoo.com/search?p=" + HttpUtility.UrlEncode(hosts[0]) + "&bwm=p&bwms=p&fr=sfp&fr2=seo-rd-se";
			}
			if (tool == TOOL_View_URLs_MSN_Indexed_Pages) {
				this.Text = "View URL's MSN Indexed Pages";
				String host = mainform.contentMenuStr.Replace("http://","");
				host = "site:" + host;
				String[] hosts=host.Split("/".ToCharArray());
				url = "http://search.live.com/results.aspx?q=" + HttpUtility.UrlEncode(hosts[0]) + "&mkt=en-US&form=QBRE";
			}
			if (tool == TOOL_View_Overture_Top_Bids) {
				this.Text = "View Overture Top Bids";
				// overturelangstr is inserted without encoding. The selection is encoded whatever
				// the menu type is.
				url="http://uv.bidtool.overture.com/d/search/tools/bidtool/?mkt="+mainform.setupstorage.overturelangstr+"&lang=en_US&Keywords="+HttpUtility.UrlEncode(mainform.contentMenuStr);
			}
			if (tool == TOOL_View_Google_Adwords_Traffic_Estimator) {
				this.Text = "View Google AdWords Traffic Estimator";
				// When googlelangstr contains "lang_", that text is removed and hyphens become
				// underscores, so lang_zh-TW becomes zh_TW. Any other value, including an empty
				// one, becomes "*".
				url="https://adwords.google.com/select/TrafficEstimatorSandbox?save=save&keywords="+HttpUtility.UrlEncode(mainform.contentMenuStr)+"&currency=USD&language="+
					(mainform.setupstorage.googlelangstr.IndexOf("lang_") >= 0 ? mainform.setupstorage.googlelangstr.Replace("lang_","").Replace("-","_"):"*");
			}
			if (tool == TOOL_Top_Sites_Meta_Tag_Keywords) {
				this.Text = "Top Site's Meta Tag Keywords";
				url = "http://tools.example/seotools/topsitesmetatagkeywords/index.php?knf=1&";
				if (mainform.contentMenuType == KNMassiveKWList.CMENU_WORD) {
					url += "keyword=" + HttpUtility.UrlEncode(mainform.contentMenuStr);
				}
			}
			// Sizes the browser relative to the form. The designer anchors then keep it following
			// later resizes.
			toolBROW.Height = Height - 60;
			toolBROW.Width = Width - 11;
			// Resets the status before the first load, which begins only after the window is
			// shown.
			loadL.Text = "Loading...";
			loadL.Visible = true;
			loaderror = false;
			Thread loadThread = new Thread(new ThreadStart(this.loadBrow));
			// A background thread does not keep the process alive after the window closes. It starts
			// once the window and its browser exist, and navigates on the window's own thread.
			loadThread.IsBackground = true;
			Shown += delegate { loadThread.Start(); };
		}
		//*************************************************
		//dispose:   Override.
		//*************************************************
		protected override void Dispose(bool disposing ) {
			// Disposes designer components only on an explicit Dispose, not when called from a
			// finalizer.
			if( disposing ) {
				if(components != null) { components.Dispose(); }
			}
			base.Dispose( disposing );
		}   //end Dispose.

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(KNServerTool));
			this.toolBROW = new AxSHDocVw.AxWebBrowser();
			this.adwordsforwardB = new System.Windows.Forms.Button();
			this.adwordsbackB = new System.Windows.Forms.Button();
			this.printB = new System.Windows.Forms.Button();
			this.button1 = new System.Windows.Forms.Button();
			this.loadL = new System.Windows.Forms.Label();
			((System.ComponentModel.ISupportInitialize)(this.toolBROW)).BeginInit();
			this.SuspendLayout();
			// toolBROW
			this.toolBROW.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.toolBROW.Enabled = true;
			this.toolBROW.Location = new System.Drawing.Point(2, 32);
			this.toolBROW.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("toolBROW.OcxState")));
			this.toolBROW.Size = new System.Drawing.Size(799, 384);
			this.toolBROW.TabIndex = 2;
			this.toolBROW.NavigateError += new AxSHDocVw.DWebBrowserEvents2_NavigateErrorEventHandler(this.toolBROW_NavigateError);
			this.toolBROW.DownloadBegin += new System.EventHandler(this.toolBROW_DownloadBegin);
			this.toolBROW.DownloadComplete += new System.EventHandler(this.toolBROW_DownloadComplete);
			// adwordsforwardB
			this.adwordsforwardB.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.adwordsforwardB.Image = ((System.Drawing.Image)(resources.GetObject("adwordsforwardB.Image")));
			this.adwordsforwardB.Location = new System.Drawing.Point(34, 0);
			this.adwordsforwardB.Name = "adwordsforwardB";
			this.adwordsforwardB.Size = new System.Drawing.Size(27, 27);
			this.adwordsforwardB.TabIndex = 39;
			this.adwordsforwardB.Click += new System.EventHandler(this.adwordsforwardB_Click);
			// adwordsbackB
			this.adwordsbackB.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.adwordsbackB.Image = ((System.Drawing.Image)(resources.GetObject("adwordsbackB.Image")));
			this.adwordsbackB.Location = new System.Drawing.Point(2, 0);
			this.adwordsbackB.Name = "adwordsbackB";
			this.adwordsbackB.Size = new System.Drawing.Size(27, 27);
			this.adwordsbackB.TabIndex = 38;
			this.adwordsbackB.Click += new System.EventHandler(this.adwordsbackB_Click);
			// printB
			this.printB.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.printB.Image = ((System.Drawing.Image)(resources.GetObject("printB.Image")));
			this.printB.ImageAlign = System.Drawing.ContentAlignment.BottomCenter;
			this.printB.Location = new System.Drawing.Point(756, 0);
			this.printB.Name = "printB";
			this.printB.Size = new System.Drawing.Size(32, 32);
			this.printB.TabIndex = 50;
			this.printB.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.printB.Click += new System.EventHandler(this.printB_Click);
			// button1
			this.button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.button1.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.button1.Image = ((System.Drawing.Image)(resources.GetObject("button1.Image")));
			this.button1.Location = new System.Drawing.Point(72, 0);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(27, 27);
			this.button1.TabIndex = 51;
			this.button1.TextAlign = System.Drawing.ContentAlignment.TopLeft;
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// loadL
			this.loadL.Font = new System.Drawing.Font("Arial", 11F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, ((System.Byte)(204)));
			this.loadL.ForeColor = System.Drawing.Color.Red;
			this.loadL.Location = new System.Drawing.Point(104, 4);
			this.loadL.Name = "loadL";
			this.loadL.Size = new System.Drawing.Size(616, 20);
			this.loadL.TabIndex = 52;
			this.loadL.Text = "Loading...";
			// KNServerTool
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(790, 541);
			this.Controls.Add(this.loadL);
			this.Controls.Add(this.button1);
			this.Controls.Add(this.printB);
			this.Controls.Add(this.adwordsforwardB);
			this.Controls.Add(this.adwordsbackB);
			this.Controls.Add(this.toolBROW);
			this.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "KNServerTool";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "KNServerTool";
			((System.ComponentModel.ISupportInitialize)(this.toolBROW)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		private void pictureBox8_Click(object sender, System.EventArgs e)
		{
			//Open web Help Page.
			UtilStore store = new UtilStore();
			String browserstr = store.GetDefaultBrowserPath();
			// The help anchor is the lowercased title with spaces and apostrophes removed,
			// followed by "tool". For example, "View URL's Google Back Links" becomes
			// viewurlsgooglebacklinkstool.
			Process.Start(browserstr,"http://help.example/knf/help.htm#" + this.Text.ToLower().Replace(" ","").Replace("'","") + "tool");
		}

		private void adwordsbackB_Click(object sender, System.EventArgs e)
		{
			// loaderror is cleared so that an earlier failure does not put the next
			// DownloadComplete on the error path. Stop halts any load in progress first. Any
			// exception from the control is discarded, and the click then has no effect.
			try {
				loaderror = false;
				toolBROW.Stop();
				toolBROW.GoBack();
			}
			catch { }
		}

		private void adwordsforwardB_Click(object sender, System.EventArgs e)
		{
			// Same pattern as the back button, moving forward through the browser history.
			try {
				loaderror = false;
				toolBROW.Stop();
				toolBROW.GoForward();
			}
			catch { }
		}

		private void printB_Click(object sender, System.EventArgs e)
		{
			try {
				// If Document is not an IHTMLDocument2, doc is null and the next call throws. The
				// catch turns that into a message box. Passing true shows the print dialog.
				MSHTML.IHTMLDocument2 doc = toolBROW.Document as MSHTML.IHTMLDocument2;
				doc.execCommand("Print", true, 0);
			}
			catch (Exception ex) {
				MessageBox.Show(ex.Message + " Try Again late.");
			}
		}

		private void button1_Click(object sender, System.EventArgs e)
		{
			// Same reset as the back and forward buttons, but it reloads the current page instead
			// of moving through the history.
			try {
				loaderror = false;
				toolBROW.Stop();
				Object restart = "0";
				toolBROW.Refresh2(ref restart);
			}
			catch {}
		}

		//********************************************
		//* loadBrow.
		//********************************************
		public void loadBrow() {
			// The arguments are boxed into Object locals because Navigate2 takes every argument by
			// ref.
			Object address = url;
			Object empty = "";
			Object zero = 0;
			// Invoke runs Navigate2 on the window's thread, which owns the control, and blocks the
			// loader thread until it returns. When called from DownloadComplete, which is already
			// on that thread, it runs directly.
			Invoke(new MethodInvoker(delegate() { toolBROW.Navigate2(ref address, ref zero, ref zero, ref empty, ref empty); }));
                    
		}
		private void toolBROW_DownloadComplete(object sender, System.EventArgs e)
		{
			// Both sides are lowercased, so the match ignores case. On the first completion at the
			// campaign summary, the method navigates to url again and returns without touching the
			// label.
			if (must_adw_redirect && toolBROW.LocationURL.ToLower().IndexOf("https://adwords.google.com/select/CampaignSummary".ToLower()) >= 0) {
				must_adw_redirect = false;
				loadBrow();
				return;
			}
			if (toolBROW.LocationURL.ToLower().IndexOf("https://adwords.google.com/select/Login".ToLower()) >= 0) {
				must_adw_redirect = true;
			}
			// On error, the label stays visible when there is no document or body, or when the
			// body text contains "Internet Explorer". Otherwise it is hidden. The error text is
			// set in both cases.
			if (loaderror) {
				bool stillvisible = true;
				if (toolBROW.Document != null) {
					MSHTML.IHTMLDocument2 doc = toolBROW.Document as MSHTML.IHTMLDocument2;
					if (doc.body != null) {
						String htmlcontentstr = doc.body.innerHTML;
						if (htmlcontentstr.IndexOf("Internet Explorer") < 0) {
							stillvisible = false;
						}
					}
				}
				loadL.Visible = stillvisible;
				loadL.Text = "Sorry... This tool is unavailable, or there was a server error.  Press the REFRESH button or try again later.";
			}
			else {
				// A completed download without an error hides the label that DownloadBegin showed.
				loadL.Visible = false;
			}
		}

		private void toolBROW_DownloadBegin(object sender, System.EventArgs e)
		{
			// Runs at the start of every download, so each navigation shows "Loading..." again
			// until DownloadComplete decides.
			loadL.Text = "Loading...";
			loadL.Visible = true;
		}

		private void toolBROW_NavigateError(object sender, AxSHDocVw.DWebBrowserEvents2_NavigateErrorEvent e)
		{
			// Only sets the flag, which stays set until one of the buttons clears it. A later
			// navigation started from inside the page therefore also takes the error path in
			// DownloadComplete.
			loaderror = true;
		}
	}//end KNServerTool.
}//end namespace.
