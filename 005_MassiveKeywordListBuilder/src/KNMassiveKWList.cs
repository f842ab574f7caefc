/*
 * The window runs one background calculation at a time: Build List and Get Statistics both hand a
 * calculator to StartCalculation, which disables both buttons until ExitMassKWListThread enables
 * them again. Calculators call the public progress and exit methods from their own threads, and
 * each method posts itself to the UI thread with BeginInvoke before touching controls. listedKW
 * and the exclude storage decide which found words reach the list, and statistics are read from
 * ea_adwordsinfo by keyword. Settings and search history go to an INI file, the exclude list to
 * mlb_excllist.dat.
 */
namespace MassiveKeywordListBuilder {
	using System;
	using System.Collections;
	using System.Diagnostics;
	using System.Drawing;
	using System.Threading;
	using System.Windows.Forms;
	using MassiveKeywordListBuilder.Calculators;
	using MassiveKeywordListBuilder.Comparers;
	using MassiveKeywordListBuilder.Items;
	using MassiveKeywordListBuilder.Storages;
	using MassiveKeywordListBuilder.Util;

	/// <summary>
	/// Main window: grows a keyword list from the seed in keywT, fetches its statistics, and opens
	/// the tools for the word or site under the context menu.
	/// </summary>
	public class KNMassiveKWList : Form {

		/// <summary>
		/// Values of contentMenuType: a word row or a host-name row.
		/// </summary>
		public const int CMENU_WORD = 1;
		public const int CMENU_WEBSITE = 2;

		public KNSetupStorage setupstorage = null;
		public KNServerInterface serverinterface = null;
		public KNExcludeFilterStorage exlstorage = null;
		/// <summary>
		/// Keyed by keyword, each value a KNExpertAnalysisItem; read when a statistics batch is
		/// shown.
		/// </summary>
		public Hashtable ea_adwordsinfo = new Hashtable();
		public int usethreads = 1;
		public bool adwordserroruse = false;
		public bool adwordsfirstuse = false;
		/// <summary>
		/// Text and kind of the row last right-clicked, set by SetContentMenu and read by
		/// densityMI_Click.
		/// </summary>
		public string contentMenuStr = "";
		public int contentMenuType = CMENU_WORD;

		public ComboBox keywT;
		public NumericUpDown maxkeywordsCN;
		public NumericUpDown maxmetkwlenCN;
		public CheckBox usemetaCB;
		public ListViewCursorEx keywordLV;
		public Label messageText;
		public Label messageTitle;
		public LinkLabel messageURL;
		public PictureBox messagePicture;
		public PictureBox messagePicture2;
		public LinkLabel distributorLink;
		public Label distributorT;
		public Label distT;
		public Button distributorB;

		private Label label1;
		private Label label2;
		private Label label3;
		private Label statusL;
		private Button buildB;
		private Button stopB;
		private Button statsB;
		private ColumnHeader columnHeader1;
		private ColumnHeader columnHeader2;
		private ColumnHeader columnHeader3;
		private ColumnHeader columnHeader4;
		private ColumnHeader columnHeader5;
		private MainMenu mainMenu1;
		private MenuItem fileMI;
		private MenuItem pageSetupMI;
		private MenuItem previewMI;
		private MenuItem printMI;
		private MenuItem exitMI;
		private MenuItem toolsMI;
		private MenuItem setupMI;
		private MenuItem excludeMI;
		private MenuItem helpMI;
		private MenuItem registrationMI;
		private MenuItem updateMI;
		private ContextMenu contextMenu1;
		private MenuItem trendMI;
		private MenuItem densityMI;
		private MenuItem toolsCMI;
		private System.ComponentModel.IContainer components = null;

		private ListViewColumnSorter lvwColumnSorter;
		/// <summary>
		/// The running calculation, or null when none runs; ExitMassKWListThread clears it, and
		/// list progress updates the status only while it is set.
		/// </summary>
		private Thread calcthrd = null;
		/// <summary>
		/// Each listed keyword as both key and value, so a word found twice is added once; emptied
		/// with the list on each build.
		/// </summary>
		private Hashtable listedKW = new Hashtable();

		/// <summary>
		/// The SEO tools of the context menu, by title and KNServerTool number.
		/// </summary>
		private static string[] toolNames = new string[] {
			"SE Rank Checker", "Advanced KW Rank Checker", "Common Words Rank Checker", "Page Text Rank Checker",
			"Multiple Keyword Phrase Rank Checker", "Spider Tester", "Search Engine Saturation", "Page Comparison",
			"Link Suggest", "Link Popularity Comparison", "Meta Tag Generator", "WHOIS Plus", "Link Harvester",
			"Keyword Misspelling Generator", "Competition Finder", "Authority Finder",
			"View URL's Google Back Links", "View URL's Yahoo Back Links", "View URL's MSN Back Links",
			"View URL's Google Indexed Pages", "View URL's Yahoo Indexed Pages", "View URL's MSN Indexed Pages",
			"View Overture Top Bids", "View Google AdWords Traffic Estimator", "Top Site's Meta Tag Keywords"};
		/// <summary>
		/// Same order as toolNames: a tools menu item's Index picks its id here, so the two arrays
		/// must stay parallel.
		/// </summary>
		private static int[] toolIds = new int[] {
			KNServerTool.TOOL_SE_Rank_Checker, KNServerTool.TOOL_Advanced_KW_Rank_Checker, KNServerTool.TOOL_Common_Words_Google_Rank_Checking, KNServerTool.TOOL_Page_Text_Rank_Checker,
			KNServerTool.TOOL_Multiple_Keyword_Phrase_Rank_Checker, KNServerTool.TOOL_Spider_Tester_Tool, KNServerTool.TOOL_Search_Engine_Saturation, KNServerTool.TOOL_Page_Comparison_Tool,
			KNServerTool.TOOL_Link_Suggest_Tool, KNServerTool.TOOL_Link_Popularity_Comparison_Tool, KNServerTool.TOOL_Meta_Tag_Generator, KNServerTool.TOOL_WHOIS_Plus, KNServerTool.TOOL_Link_Harvester,
			KNServerTool.TOOL_Keyword_Misspelling_Generator, KNServerTool.TOOL_Competition_Finder, KNServerTool.TOOL_Authority_Finder,
			KNServerTool.TOOL_View_URLs_Google_Back_Links, KNServerTool.TOOL_View_URLs_Yahoo_Back_Links, KNServerTool.TOOL_View_URLs_MSN_Back_Links,
			KNServerTool.TOOL_View_URLs_Google_Indexed_Pages, KNServerTool.TOOL_View_URLs_Yahoo_Indexed_Pages, KNServerTool.TOOL_View_URLs_MSN_Indexed_Pages,
			KNServerTool.TOOL_View_Overture_Top_Bids, KNServerTool.TOOL_View_Google_Adwords_Traffic_Estimator, KNServerTool.TOOL_Top_Sites_Meta_Tag_Keywords};

		/// <summary>
		/// Signatures used to post the callbacks back onto the UI thread.
		/// </summary>
		private delegate void ListProgressDelegate(ArrayList items, int count, bool finished);
		private delegate void StatsProgressDelegate(ArrayList items, int done, int total);
		private delegate void ExitDelegate(string name);

		/// <summary>
		/// Windows Forms needs its UI thread in a single-threaded apartment.
		/// </summary>
		[STAThread]
		static void Main() {
			Application.Run(new KNMassiveKWList());
		}

		public KNMassiveKWList() {
			InitializeComponent();

			// Settings come from the INI file next to the program; a missing file keeps the
			// defaults.
			setupstorage = new KNSetupStorage();
			// The loaded object replaces the default one, and ReInit runs on whichever was
			// returned.
			setupstorage = (KNSetupStorage)new KNSerializator().IniLoad(setupstorage, setupstorage.filename);
			setupstorage.ReInit();
			serverinterface = new KNServerInterface(this);
			LoadExcludeList();

			lvwColumnSorter = new ListViewColumnSorter();
			keywordLV.ListViewItemSorter = lvwColumnSorter;
			// Columns 2 to 4 (Searches, Clicks/Day, CPC) get sorter type 1; the other columns keep
			// the default.
			lvwColumnSorter.columntype[2] = 1;
			lvwColumnSorter.columntype[3] = 1;
			lvwColumnSorter.columntype[4] = 1;

			// Items are added in toolNames order, so each item's Index equals its array position,
			// which toolMI_Click relies on.
			for(int i = 0; i < toolNames.Length; i++) {
				MenuItem mi = new MenuItem(toolNames[i], new EventHandler(this.toolMI_Click));
				toolsCMI.MenuItems.Add(mi);
			}

			FillSearchHistory();
			Text = KNSetupStorage.PROGRAM_NAME + " " + setupstorage.VERSION;
		}

		protected override void Dispose(bool disposing) {
			if(disposing) {
				if(components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Designer layout; the Load and Closing handlers wired at its end run the licence check
		/// and the abort on close.
		/// </summary>
		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			this.label1 = new System.Windows.Forms.Label();
			this.keywT = new System.Windows.Forms.ComboBox();
			this.buildB = new System.Windows.Forms.Button();
			this.stopB = new System.Windows.Forms.Button();
			this.statsB = new System.Windows.Forms.Button();
			this.label2 = new System.Windows.Forms.Label();
			this.maxkeywordsCN = new System.Windows.Forms.NumericUpDown();
			this.usemetaCB = new System.Windows.Forms.CheckBox();
			this.label3 = new System.Windows.Forms.Label();
			this.maxmetkwlenCN = new System.Windows.Forms.NumericUpDown();
			this.keywordLV = new MassiveKeywordListBuilder.Util.ListViewCursorEx();
			this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
			this.statusL = new System.Windows.Forms.Label();
			this.messageTitle = new System.Windows.Forms.Label();
			this.messageText = new System.Windows.Forms.Label();
			this.messageURL = new System.Windows.Forms.LinkLabel();
			this.messagePicture = new System.Windows.Forms.PictureBox();
			this.messagePicture2 = new System.Windows.Forms.PictureBox();
			this.distT = new System.Windows.Forms.Label();
			this.distributorLink = new System.Windows.Forms.LinkLabel();
			this.distributorT = new System.Windows.Forms.Label();
			this.distributorB = new System.Windows.Forms.Button();
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.fileMI = new System.Windows.Forms.MenuItem();
			this.pageSetupMI = new System.Windows.Forms.MenuItem();
			this.previewMI = new System.Windows.Forms.MenuItem();
			this.printMI = new System.Windows.Forms.MenuItem();
			this.exitMI = new System.Windows.Forms.MenuItem();
			this.toolsMI = new System.Windows.Forms.MenuItem();
			this.setupMI = new System.Windows.Forms.MenuItem();
			this.excludeMI = new System.Windows.Forms.MenuItem();
			this.helpMI = new System.Windows.Forms.MenuItem();
			this.registrationMI = new System.Windows.Forms.MenuItem();
			this.updateMI = new System.Windows.Forms.MenuItem();
			this.contextMenu1 = new System.Windows.Forms.ContextMenu();
			this.trendMI = new System.Windows.Forms.MenuItem();
			this.densityMI = new System.Windows.Forms.MenuItem();
			this.toolsCMI = new System.Windows.Forms.MenuItem();
			((System.ComponentModel.ISupportInitialize)(this.maxkeywordsCN)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.maxmetkwlenCN)).BeginInit();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(8, 11);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(56, 16);
			this.label1.TabIndex = 0;
			this.label1.Text = "Keyword:";
			// 
			// keywT
			// 
			this.keywT.Location = new System.Drawing.Point(64, 8);
			this.keywT.Name = "keywT";
			this.keywT.Size = new System.Drawing.Size(272, 21);
			this.keywT.TabIndex = 1;
			// 
			// buildB
			// 
			this.buildB.Location = new System.Drawing.Point(344, 7);
			this.buildB.Name = "buildB";
			this.buildB.Size = new System.Drawing.Size(88, 23);
			this.buildB.TabIndex = 2;
			this.buildB.Text = "Build List";
			this.buildB.Click += new System.EventHandler(this.buildB_Click);
			// 
			// stopB
			// 
			this.stopB.Enabled = false;
			this.stopB.Location = new System.Drawing.Point(440, 7);
			this.stopB.Name = "stopB";
			this.stopB.Size = new System.Drawing.Size(64, 23);
			this.stopB.TabIndex = 3;
			this.stopB.Text = "Stop";
			this.stopB.Click += new System.EventHandler(this.stopB_Click);
			// 
			// statsB
			// 
			this.statsB.Location = new System.Drawing.Point(512, 7);
			this.statsB.Name = "statsB";
			this.statsB.Size = new System.Drawing.Size(96, 23);
			this.statsB.TabIndex = 4;
			this.statsB.Text = "Get Statistics";
			this.statsB.Click += new System.EventHandler(this.statsB_Click);
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(8, 40);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(88, 16);
			this.label2.TabIndex = 5;
			this.label2.Text = "Max keywords:";
			// 
			// maxkeywordsCN
			// 
			this.maxkeywordsCN.Increment = new System.Decimal(new int[] {100, 0, 0, 0});
			this.maxkeywordsCN.Location = new System.Drawing.Point(96, 37);
			this.maxkeywordsCN.Maximum = new System.Decimal(new int[] {100000, 0, 0, 0});
			this.maxkeywordsCN.Minimum = new System.Decimal(new int[] {10, 0, 0, 0});
			this.maxkeywordsCN.Name = "maxkeywordsCN";
			this.maxkeywordsCN.Size = new System.Drawing.Size(72, 20);
			this.maxkeywordsCN.TabIndex = 6;
			this.maxkeywordsCN.Value = new System.Decimal(new int[] {500, 0, 0, 0});
			// 
			// usemetaCB
			// 
			this.usemetaCB.Location = new System.Drawing.Point(184, 37);
			this.usemetaCB.Name = "usemetaCB";
			this.usemetaCB.Size = new System.Drawing.Size(176, 20);
			this.usemetaCB.TabIndex = 7;
			this.usemetaCB.Text = "Add top sites' meta keywords";
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(368, 40);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(136, 16);
			this.label3.TabIndex = 8;
			this.label3.Text = "Max words per meta kw:";
			// 
			// maxmetkwlenCN
			// 
			this.maxmetkwlenCN.Location = new System.Drawing.Point(504, 37);
			this.maxmetkwlenCN.Maximum = new System.Decimal(new int[] {10, 0, 0, 0});
			this.maxmetkwlenCN.Minimum = new System.Decimal(new int[] {1, 0, 0, 0});
			this.maxmetkwlenCN.Name = "maxmetkwlenCN";
			this.maxmetkwlenCN.Size = new System.Drawing.Size(48, 20);
			this.maxmetkwlenCN.TabIndex = 9;
			this.maxmetkwlenCN.Value = new System.Decimal(new int[] {3, 0, 0, 0});
			// 
			// keywordLV
			// 
			this.keywordLV.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.keywordLV.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
																						 this.columnHeader1,
																						 this.columnHeader2,
																						 this.columnHeader3,
																						 this.columnHeader4,
																						 this.columnHeader5});
			this.keywordLV.FullRowSelect = true;
			this.keywordLV.GridLines = true;
			this.keywordLV.HideSelection = false;
			this.keywordLV.Location = new System.Drawing.Point(0, 64);
			this.keywordLV.MultiSelect = false;
			this.keywordLV.Name = "keywordLV";
			this.keywordLV.Size = new System.Drawing.Size(720, 328);
			this.keywordLV.TabIndex = 10;
			this.keywordLV.View = System.Windows.Forms.View.Details;
			this.keywordLV.MouseDown += new System.Windows.Forms.MouseEventHandler(this.keywordLV_MouseDown);
			this.keywordLV.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.keywordLV_ColumnClick);
			// 
			// columnHeader1
			// 
			this.columnHeader1.Text = "Keyword";
			this.columnHeader1.Width = 240;
			// 
			// columnHeader2
			// 
			this.columnHeader2.Text = "Found from";
			this.columnHeader2.Width = 180;
			// 
			// columnHeader3
			// 
			this.columnHeader3.Text = "Searches";
			this.columnHeader3.Width = 96;
			// 
			// columnHeader4
			// 
			this.columnHeader4.Text = "Clicks/Day";
			this.columnHeader4.Width = 96;
			// 
			// columnHeader5
			// 
			this.columnHeader5.Text = "CPC $";
			this.columnHeader5.Width = 80;
			// 
			// statusL
			// 
			this.statusL.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.statusL.Location = new System.Drawing.Point(8, 396);
			this.statusL.Name = "statusL";
			this.statusL.Size = new System.Drawing.Size(704, 16);
			this.statusL.TabIndex = 11;
			this.statusL.Text = "";
			// 
			// messageTitle
			// 
			this.messageTitle.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.messageTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
			this.messageTitle.Location = new System.Drawing.Point(16, 420);
			this.messageTitle.Name = "messageTitle";
			this.messageTitle.Size = new System.Drawing.Size(688, 16);
			this.messageTitle.TabIndex = 12;
			// 
			// messageText
			// 
			this.messageText.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.messageText.Location = new System.Drawing.Point(16, 436);
			this.messageText.Name = "messageText";
			this.messageText.Size = new System.Drawing.Size(688, 40);
			this.messageText.TabIndex = 13;
			// 
			// messageURL
			// 
			this.messageURL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.messageURL.Location = new System.Drawing.Point(16, 478);
			this.messageURL.Name = "messageURL";
			this.messageURL.Size = new System.Drawing.Size(688, 16);
			this.messageURL.TabIndex = 14;
			this.messageURL.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.messageURL_LinkClicked);
			// 
			// messagePicture
			// 
			this.messagePicture.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.messagePicture.Cursor = System.Windows.Forms.Cursors.Hand;
			this.messagePicture.Location = new System.Drawing.Point(12, 418);
			this.messagePicture.Name = "messagePicture";
			this.messagePicture.Size = new System.Drawing.Size(696, 80);
			this.messagePicture.TabIndex = 15;
			this.messagePicture.TabStop = false;
			this.messagePicture.Visible = false;
			this.messagePicture.Click += new System.EventHandler(this.messageURL_LinkClicked);
			// 
			// messagePicture2
			// 
			this.messagePicture2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.messagePicture2.BackColor = System.Drawing.Color.White;
			this.messagePicture2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.messagePicture2.Location = new System.Drawing.Point(8, 414);
			this.messagePicture2.Name = "messagePicture2";
			this.messagePicture2.Size = new System.Drawing.Size(704, 88);
			this.messagePicture2.TabIndex = 16;
			this.messagePicture2.TabStop = false;
			this.messagePicture2.Visible = false;
			// 
			// distT
			// 
			this.distT.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.distT.Location = new System.Drawing.Point(8, 510);
			this.distT.Name = "distT";
			this.distT.Size = new System.Drawing.Size(88, 16);
			this.distT.TabIndex = 17;
			this.distT.Text = "Distributed by:";
			// 
			// distributorLink
			// 
			this.distributorLink.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.distributorLink.AutoSize = true;
			this.distributorLink.Location = new System.Drawing.Point(96, 510);
			this.distributorLink.Name = "distributorLink";
			this.distributorLink.TabIndex = 18;
			this.distributorLink.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.distributorLink_LinkClicked);
			// 
			// distributorT
			// 
			this.distributorT.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.distributorT.Location = new System.Drawing.Point(200, 510);
			this.distributorT.Name = "distributorT";
			this.distributorT.Size = new System.Drawing.Size(400, 16);
			this.distributorT.TabIndex = 19;
			// 
			// distributorB
			// 
			this.distributorB.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.distributorB.Location = new System.Drawing.Point(616, 506);
			this.distributorB.Name = "distributorB";
			this.distributorB.Size = new System.Drawing.Size(96, 23);
			this.distributorB.TabIndex = 20;
			this.distributorB.Text = "Register";
			this.distributorB.Click += new System.EventHandler(this.registrationMI_Click);
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.fileMI,
																					  this.toolsMI,
																					  this.helpMI});
			// 
			// fileMI
			// 
			this.fileMI.Index = 0;
			this.fileMI.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																				   this.pageSetupMI,
																				   this.previewMI,
																				   this.printMI,
																				   this.exitMI});
			this.fileMI.Text = "&File";
			// 
			// pageSetupMI
			// 
			this.pageSetupMI.Index = 0;
			this.pageSetupMI.Text = "Page Set&up...";
			this.pageSetupMI.Click += new System.EventHandler(this.printMI_Click);
			// 
			// previewMI
			// 
			this.previewMI.Index = 1;
			this.previewMI.Text = "Print Pre&view...";
			this.previewMI.Click += new System.EventHandler(this.printMI_Click);
			// 
			// printMI
			// 
			this.printMI.Index = 2;
			this.printMI.Text = "&Print...";
			this.printMI.Click += new System.EventHandler(this.printMI_Click);
			// 
			// exitMI
			// 
			this.exitMI.Index = 3;
			this.exitMI.Text = "E&xit";
			this.exitMI.Click += new System.EventHandler(this.exitMI_Click);
			// 
			// toolsMI
			// 
			this.toolsMI.Index = 1;
			this.toolsMI.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.setupMI,
																					this.excludeMI});
			this.toolsMI.Text = "&Tools";
			// 
			// setupMI
			// 
			this.setupMI.Index = 0;
			this.setupMI.Text = "&Setup...";
			this.setupMI.Click += new System.EventHandler(this.setupMI_Click);
			// 
			// excludeMI
			// 
			this.excludeMI.Index = 1;
			this.excludeMI.Text = "&Exclude Filter...";
			this.excludeMI.Click += new System.EventHandler(this.excludeMI_Click);
			// 
			// helpMI
			// 
			this.helpMI.Index = 2;
			this.helpMI.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																				   this.registrationMI,
																				   this.updateMI});
			this.helpMI.Text = "&Help";
			// 
			// registrationMI
			// 
			this.registrationMI.Index = 0;
			this.registrationMI.Text = "&Registration...";
			this.registrationMI.Click += new System.EventHandler(this.registrationMI_Click);
			// 
			// updateMI
			// 
			this.updateMI.Index = 1;
			this.updateMI.Text = "Check for &Update";
			this.updateMI.Click += new System.EventHandler(this.updateMI_Click);
			// 
			// contextMenu1
			// 
			this.contextMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																						 this.trendMI,
																						 this.densityMI,
																						 this.toolsCMI});
			// 
			// trendMI
			// 
			this.trendMI.Index = 0;
			this.trendMI.Text = "Traffic Trend";
			this.trendMI.Click += new System.EventHandler(this.trendMI_Click);
			// 
			// densityMI
			// 
			this.densityMI.Index = 1;
			this.densityMI.Text = "Keyword Density";
			this.densityMI.Click += new System.EventHandler(this.densityMI_Click);
			// 
			// toolsCMI
			// 
			this.toolsCMI.Index = 2;
			this.toolsCMI.Text = "SEO Tools";
			// 
			// KNMassiveKWList
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(720, 536);
			this.Controls.Add(this.distributorB);
			this.Controls.Add(this.distributorT);
			this.Controls.Add(this.distributorLink);
			this.Controls.Add(this.distT);
			this.Controls.Add(this.messagePicture);
			this.Controls.Add(this.messageURL);
			this.Controls.Add(this.messageText);
			this.Controls.Add(this.messageTitle);
			this.Controls.Add(this.messagePicture2);
			this.Controls.Add(this.statusL);
			this.Controls.Add(this.keywordLV);
			this.Controls.Add(this.maxmetkwlenCN);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.usemetaCB);
			this.Controls.Add(this.maxkeywordsCN);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.statsB);
			this.Controls.Add(this.stopB);
			this.Controls.Add(this.buildB);
			this.Controls.Add(this.keywT);
			this.Controls.Add(this.label1);
			this.Menu = this.mainMenu1;
			this.Name = "KNMassiveKWList";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Massive Keyword List Builder";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.KNMassiveKWList_Closing);
			this.Load += new System.EventHandler(this.KNMassiveKWList_Load);
			((System.ComponentModel.ISupportInitialize)(this.maxkeywordsCN)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.maxmetkwlenCN)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Shows the vendor notice and checks the licence with the server: unless it confirms the
		/// stored licence the registration dialog opens, and the program ends if the server still
		/// confirms none; a newer version is offered.
		/// </summary>
		private void KNMassiveKWList_Load(object sender, System.EventArgs e) {
			serverinterface.LoadMessage();

			RegistrationForm regform = new RegistrationForm(this);
			// The licence is asked for again after the dialog, since the user may have registered
			// there; below 1 both times means none.
			int reg = regform.testReg();
			if(reg < 1) {
				regform.ShowDialog(this);
				reg = regform.testReg();
				if(reg < 1) {
					// Closed once the window is made; closing inside Load breaks Mono's menu set-up.
					BeginInvoke(new MethodInvoker(Close));
					return;
				}
			}
			// 2 is a valid licence with a newer version; updateMI_Click treats 1 as valid and
			// current.
			if(reg == 2) {
				OfferUpdate();
			}
		}

		private void OfferUpdate() {
			// Only Yes opens the downloader, as a modal dialog.
			if(MessageBox.Show(this, "A new version of the program is available.\nDo you want to download it now?", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes) {
				new KNUpdateDownloader(this).ShowDialog(this);
			}
		}

		/// <summary>
		/// Loads the saved exclude list; a file that fails to load is deleted and an empty list
		/// used, as the density window does.
		/// </summary>
		private void LoadExcludeList() {
			exlstorage = new KNExcludeFilterStorage();
			if(System.IO.File.Exists(new UtilStore().GetApplicationPath() + "mlb_excllist.dat")) {
				exlstorage = exlstorage.Load(new UtilStore().GetApplicationPath() + "mlb_excllist.dat");
				if(exlstorage == null) {
					System.IO.File.Delete(new UtilStore().GetApplicationPath() + "mlb_excllist.dat");
					exlstorage = new KNExcludeFilterStorage();
				}
			}
			// With the default exclusions off, any default list the storage holds is emptied, so
			// IsExcluded checks only the user's list.
			if(!exlstorage.usedefexcl)
				exlstorage.defexclList.Clear();
		}

		/// <summary>
		/// The drop-down of keywT lists the saved searches, newest first.
		/// </summary>
		public void FillSearchHistory() {
			// The typed text is saved and put back after the refill, so refreshing the history
			// keeps what the user typed.
			string text = keywT.Text;
			keywT.Items.Clear();
			for(int i = 0; i < setupstorage.searchkeywords.Length; i++) {
				// Null or empty slots of the history array are skipped.
				if(setupstorage.searchkeywords[i] != null && setupstorage.searchkeywords[i] != "")
					keywT.Items.Add(setupstorage.searchkeywords[i]);
			}
			keywT.Text = text;
		}

		public bool IsExcluded(string keyword) {
			// Both Hashtables give null for a missing key, so a word is excluded when either list
			// holds it as a key.
			return exlstorage.exclList[keyword] != null || exlstorage.defexclList[keyword] != null;
		}

		private void buildB_Click(object sender, System.EventArgs e) {
			string keyword = keywT.Text.Trim();
			// Empty or whitespace-only input starts nothing.
			if(keyword == "")
				return;

			// The keyword goes into the history and the settings are saved before the run starts.
			setupstorage.AddSearchKeyword(keyword);
			FillSearchHistory();
			new KNSerializator().IniSerialize(setupstorage, setupstorage.filename);

			// The list and listedKW are emptied together so the new run can add words the last one
			// listed.
			keywordLV.Items.Clear();
			listedKW.Clear();
			statusL.Text = "Please wait... building the keyword list ...";
			// The calculator gets this window and reports back through
			// RecalculateMassKWListCalculatedProgress and ExitMassKWListThread.
			KNMassKWListCalculator calc = new KNMassKWListCalculator(this, keyword);
			StartCalculation(new ThreadStart(calc.Calculate));
		}

		/// <summary>
		/// Rows without figures yet go in large batches; rows that got none before are tried again
		/// in small ones.
		/// </summary>
		private void statsB_Click(object sender, System.EventArgs e) {
			ArrayList litemsNew = new ArrayList();
			ArrayList litemsRetry = new ArrayList();
			foreach(ListViewItem lvi in keywordLV.Items) {
				ListViewStatItem statitem = new ListViewStatItem();
				statitem.keyword = lvi.Text;
				statitem.item = lvi;
				// Column 2 tells the state: "not run" for rows never fetched, "n/a" for rows whose
				// fetch returned nothing; rows with figures are left out.
				if(lvi.SubItems[2].Text == "not run")
					litemsNew.Add(statitem);
				else if(lvi.SubItems[2].Text == "n/a")
					litemsRetry.Add(statitem);
			}
			// Nothing to fetch: the list is empty or every row already has figures.
			if(litemsNew.Count + litemsRetry.Count == 0) {
				MessageBox.Show(this, "There are no keywords without statistics. Build a list first.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information);
				return;
			}
			statusL.Text = "Please wait... retrieving statistics ...";
			KNMassKWStatsCalculator calc = new KNMassKWStatsCalculator(this, litemsNew, litemsRetry);
			StartCalculation(new ThreadStart(calc.Calculate));
		}

		private void StartCalculation(ThreadStart start) {
			buildB.Enabled = false;
			statsB.Enabled = false;
			stopB.Enabled = true;
			// requests starts at 0 for each run and runs counts the runs; ExitMassKWListThread
			// sets requests to -1.
			UtilStore.requests = 0;
			UtilStore.runs++;
			calcthrd = new Thread(start);
			// A background thread does not keep the process alive once the window closes.
			calcthrd.IsBackground = true;
			calcthrd.Start();
		}

		/// <summary>
		/// An aborted calculation does not report its end and leaves the workers that wait for a
		/// download running, so those are ended too and the window is reset after the progress
		/// already posted.
		/// </summary>
		private void stopB_Click(object sender, System.EventArgs e) {
			if(calcthrd != null) {
				// Abort raises ThreadAbortException in the calculator; Join waits at most a second
				// for it to end.
				calcthrd.Abort();
				calcthrd.Join(1000);
			}
			ArrayList workers = new ArrayList();
			// Either calculator's static allThreads can be null when no run has filled it; its
			// values are the worker threads.
			if(KNMassKWListCalculator.allThreads != null)
				workers.AddRange(KNMassKWListCalculator.allThreads.Values);
			if(KNMetaKWCalculator.allThreads != null)
				workers.AddRange(KNMetaKWCalculator.allThreads.Values);
			// Every worker is aborted first and only then waited on, at most a second each, so the
			// waits do not delay the later aborts.
			foreach(Thread worker in workers)
				worker.Abort();
			foreach(Thread worker in workers)
				if(worker.IsAlive)
					worker.Join(1000);
			// The name "Stop" makes the status read "Stopped." instead of "Done.".
			BeginInvoke(new ExitDelegate(ExitMassKWListThread), new object[] { "Stop" });
		}

		/// <summary>
		/// Called by a calculator when its run ends, on its own thread.
		/// </summary>
		public void ExitMassKWListThread(string name) {
			// Called from a worker thread, the method posts itself and returns at once; the rest
			// runs on the UI thread.
			if(InvokeRequired) {
				BeginInvoke(new ExitDelegate(ExitMassKWListThread), new object[] { name });
				return;
			}
			// With calcthrd null, late progress no longer rewrites the status line.
			calcthrd = null;
			UtilStore.requests = -1;
			buildB.Enabled = true;
			statsB.Enabled = true;
			stopB.Enabled = false;
			// E.g. "Done. 500 keywords in the list."
			statusL.Text = (name == "Stop" ? "Stopped. " : "Done. ") + keywordLV.Items.Count + " keywords in the list.";
		}

		/// <summary>
		/// Adds newly found keywords that are not excluded or listed yet, up to the maximum; count is
		/// the number the calculator has found so far. The meta keyword pass keeps its own found
		/// words, so the same word can come from both passes.
		/// </summary>
		public void RecalculateMassKWListCalculatedProgress(ArrayList items, int count, bool finished) {
			if(InvokeRequired) {
				// BeginInvoke does not wait, so the calculator keeps working while the list is
				// updated.
				BeginInvoke(new ListProgressDelegate(RecalculateMassKWListCalculatedProgress), new object[] { items, count, finished });
				return;
			}
			keywordLV.BeginUpdate();
			foreach(KNMassKWItem item in items) {
				// With a maximum of 500, words after the 500th row are dropped, excluded or not.
				if(keywordLV.Items.Count >= maxkeywordsCN.Value)
					break;
				if(!IsExcluded(item.keyword) && listedKW[item.keyword] == null) {
					// Recorded before the row is added, so a repeat later in the same batch is
					// skipped.
					listedKW[item.keyword] = item.keyword;
					ListViewItem newitem = new ListViewItem(item.keyword);
					newitem.SubItems.Add(item.parent_keyword);
					// "not run" in the three figure columns marks the row for the next statistics
					// pass.
					newitem.SubItems.Add("not run");
					newitem.SubItems.Add("not run");
					newitem.SubItems.Add("not run");
					keywordLV.Items.Add(newitem);
				}
			}
			keywordLV.EndUpdate();
			// Workers still waiting for a download when the run ends may report after it.
			if(calcthrd != null)
				statusL.Text = (finished ? "Done. " : "Please wait... ") + count + " keywords found, " + keywordLV.Items.Count + " in the list.";
		}

		/// <summary>
		/// Fills the figures of a finished batch from ea_adwordsinfo; a keyword the estimator did
		/// not return gets "n/a".
		/// </summary>
		public void RecalculateMassKWStatsCalculatedProgress(ArrayList items, int done, int total) {
			if(InvokeRequired) {
				BeginInvoke(new StatsProgressDelegate(RecalculateMassKWStatsCalculatedProgress), new object[] { items, done, total });
				return;
			}
			foreach(ListViewStatItem statitem in items) {
				KNExpertAnalysisItem info = (KNExpertAnalysisItem)ea_adwordsinfo[statitem.keyword];
				if(info != null) {
					// E.g. 12345 searches shows as 12,345 and a CPC of 0.5 as 0.50.
					statitem.item.SubItems[2].Text = info.searchVol.ToString("###,###,##0");
					statitem.item.SubItems[3].Text = info.clicks.ToString("###,###,##0");
					statitem.item.SubItems[4].Text = info.cpc.ToString("##0.00");
				} else {
					// "n/a" rows go into the retry group of the next Get Statistics.
					statitem.item.SubItems[2].Text = "n/a";
					statitem.item.SubItems[3].Text = "n/a";
					statitem.item.SubItems[4].Text = "n/a";
				}
			}
			statusL.Text = "Please wait... statistics for " + done + " of " + total + " keywords.";
		}

		private void keywordLV_ColumnClick(object sender, ColumnClickEventArgs e) {
			if(e.Column == lvwColumnSorter.SortColumn) {
				// Reverse the current sort direction for this column.
				if(lvwColumnSorter.Order == SortOrder.Ascending) {
					lvwColumnSorter.Order = SortOrder.Descending;
				} else {
					lvwColumnSorter.Order = SortOrder.Ascending;
				}
			} else {
				// Set the column number that is to be sorted; default to ascending.
				lvwColumnSorter.SortColumn = e.Column;
				lvwColumnSorter.Order = SortOrder.Ascending;
			}
			// Sorting goes through lvwColumnSorter, set as ListViewItemSorter in the constructor.
			keywordLV.Sort();
		}

		/// <summary>
		/// A row whose text is a host name (a dot and no spaces) is a site for the tools, any other
		/// row a word.
		/// </summary>
		public void SetContentMenu(string text) {
			contentMenuStr = text;
			// IndexOf(".") > 0 needs a dot after the first character: "a.b" is a site, while
			// ".com" and "a b.c" are words.
			contentMenuType = (text.IndexOf(".") > 0 && text.IndexOf(" ") < 0) ? CMENU_WEBSITE : CMENU_WORD;
		}

		private void keywordLV_MouseDown(object sender, MouseEventArgs e) {
			// Only a right click on a row opens the menu; over empty space GetItemAt gives null.
			if(e.Button == MouseButtons.Right && keywordLV.GetItemAt(e.X, e.Y) != null) {
				SetContentMenu(keywordLV.GetItemAt(e.X, e.Y).Text);
				contextMenu1.Show(keywordLV, new Point(e.X, e.Y));
			}
		}

		private void toolMI_Click(object sender, System.EventArgs e) {
			// The clicked item's Index is its position among toolsCMI's items and picks the
			// matching id.
			new KNServerTool(this, toolIds[((MenuItem)sender).Index]).Show();
		}

		private void trendMI_Click(object sender, System.EventArgs e) {
			new KNTrafficTrend(this).Show();
		}

		private void densityMI_Click(object sender, System.EventArgs e) {
			// A word row gives the density window an empty site.
			new KNKWDensity(this, contentMenuType == CMENU_WEBSITE ? contentMenuStr : "").Show();
		}

		private void setupMI_Click(object sender, System.EventArgs e) {
			new KNSetupForm(this).ShowDialog(this);
		}

		/// <summary>
		/// The list is read again first, since the density window keeps the same file; rows the
		/// filter now excludes leave the list.
		/// </summary>
		private void excludeMI_Click(object sender, System.EventArgs e) {
			LoadExcludeList();
			KNExcludeFilter excludefilter = new KNExcludeFilter(this);
			excludefilter.usedefaultexcludeCB.Checked = exlstorage.usedefexcl;
			excludefilter.ShowDialog(this);

			// The checkbox is read after the dialog closes, whichever way it was closed.
			exlstorage.usedefexcl = excludefilter.usedefaultexcludeCB.Checked;
			if(exlstorage.usedefexcl)
				exlstorage.loadDefExclList();
			else
				exlstorage.defexclList.Clear();
			// Saved to the same path LoadExcludeList reads.
			exlstorage.Save(new UtilStore().GetApplicationPath() + "mlb_excllist.dat");

			// Runs backwards so RemoveAt does not shift rows still to be checked.
			for(int i = keywordLV.Items.Count - 1; i >= 0; i--) {
				if(IsExcluded(keywordLV.Items[i].Text))
					keywordLV.Items.RemoveAt(i);
			}
		}

		private void registrationMI_Click(object sender, System.EventArgs e) {
			new RegistrationForm(this).ShowDialog(this);
		}

		private void updateMI_Click(object sender, System.EventArgs e) {
			// The licence state is asked for again on each click rather than kept from start-up.
			int reg = new RegistrationForm(this).testReg();
			if(reg == 2)
				OfferUpdate();
			else if(reg == 1)
				MessageBox.Show(this, "You have the latest version.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information);
			else
				MessageBox.Show(this, "Can not check for update at this time, please try again later.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
		}

		// Page Setup, Print Preview and Print are of one print of the list, which keeps the page set up.
		private TabPrint printavto = new TabPrint();

		private void printMI_Click(object sender, System.EventArgs e) {
			// The screen's horizontal DPI goes to the print helper, and the Graphics is disposed
			// right away.
			Graphics gr = CreateGraphics();
			printavto.m_fDpi = gr.DpiX;
			gr.Dispose();

			// Page title in the form "program name::keyword".
			printavto.m_strTitle1 = KNSetupStorage.PROGRAM_NAME + "::" + keywT.Text;
			printavto.m_strTitle2 = "";

			printavto.listView1 = keywordLV;
			// Only one list is printed.
			printavto.listView2 = null;
			try {
				printavto.Font = Font;
				// One handler serves all three File items; the sender picks the action, and any
				// other sender prints.
				if(sender == pageSetupMI)
					printavto.PageSetup();
				else if(sender == previewMI)
					printavto.PrintPreview();
				else
					printavto.Print();
			} catch(Exception ex) {
				// A print error is shown in a message box instead of ending the program.
				MessageBox.Show(this, ex.Message, KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void exitMI_Click(object sender, System.EventArgs e) {
			Close();
		}

		private void messageURL_LinkClicked(object sender, System.EventArgs e) {
			// An empty link does nothing; otherwise it opens with the default browser's
			// executable.
			if(serverinterface.messageLink != "")
				Process.Start(new UtilStore().GetDefaultBrowserPath(), serverinterface.messageLink);
		}

		private void distributorLink_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e) {
			if(distributorLink.Text != "")
				Process.Start(new UtilStore().GetDefaultBrowserPath(), distributorLink.Text);
		}

		private void KNMassiveKWList_Closing(object sender, System.ComponentModel.CancelEventArgs e) {
			// Closing is never cancelled here; a running calculation thread is aborted as the
			// window closes.
			if(calcthrd != null)
				calcthrd.Abort();
		}
	}
}
