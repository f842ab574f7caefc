/*
 * Downloads a web page, counts how often each single word, word pair and word triple appears in
 * it, and lists every term with its total count, its density as a share of all words, and its
 * counts per page section. The button, or showing a form opened with a URL, starts a background
 * thread running DensityThread, which fills founditems with ready-made rows. DensityShow, on the
 * window's thread, then copies into the list view only the rows that pass the exclude lists and
 * the minimum word count. The exclude storage is loaded from mlb_excllist.dat when the form is
 * built and saved when it closes, and changing a filter re-runs DensityShow without a new
 * download.
 */
namespace MassiveKeywordListBuilder {
	using System.Threading;
	using MassiveKeywordListBuilder.Calculators ;
	using System.Collections;
	using System;
	using System.Drawing;
	using System.Diagnostics;
	using System.Windows.Forms;
	using MassiveKeywordListBuilder.Util;
	using MassiveKeywordListBuilder.Storages;
	using MassiveKeywordListBuilder.SEngines;
	using MassiveKeywordListBuilder.Items;
	using System.Web;
	using MSHTML; 
	using MassiveKeywordListBuilder.Comparers;

	public class KNKWDensity:Form {

		public ListViewCursorEx keywLV;
		private ColumnHeader columnHeader24;
		private Label label1;
		private ColumnHeader columnHeader1;
		private ColumnHeader columnHeader2;
		private ColumnHeader columnHeader3;
		private ColumnHeader columnHeader4;
		private ColumnHeader columnHeader5;
		private ColumnHeader columnHeader6;
		private ColumnHeader columnHeader7;
		private ColumnHeader columnHeader8;
		private ColumnHeader columnHeader9;
		private System.ComponentModel.IContainer components;
		private Button densityB;
		private TextBox urlT;
		private ListViewColumnSorter lvwColumnSorter;
		private ColumnHeader columnHeader10;
		private ColumnHeader columnHeader11;
		private Button printB;
		private Label blinkL;
		private KNMassiveKWList mainform;
		private PictureBox pictureBox8;
		private Button excludeB;
		private ContextMenu contextMenu1;
		private MenuItem menuItem1;
		private Label label2;
		private Label label3;
		public ComboBox maxwordsS;
		/// <summary>
		/// Text of the row last right-clicked, read by menuItem1_Click when the menu item is
		/// chosen.
		/// </summary>
		private string contentMenuStr="";
		/// <summary>
		/// Every row from the last calculation, before filtering; replaced with a new list at the
		/// start of each run.
		/// </summary>
		private ArrayList founditems=new ArrayList();
		public KNExcludeFilterStorage exlstorage=null;
		/// <summary>
		/// The most recent calculation thread, aborted by KNKWDensity_Closing.
		/// </summary>
		private Thread thrd=null;

		public KNKWDensity(KNMassiveKWList parentform,string url) {
			
			InitializeComponent();
			
			mainform=parentform;

			lvwColumnSorter=new ListViewColumnSorter();
			keywLV.ListViewItemSorter=lvwColumnSorter;

			urlT.Text=url;

			// Columns 1 through 10 get column type 1 in the sorter; column 0, the keyword, and
			// column 11 keep the sorter's starting value.
			lvwColumnSorter.columntype[1]=1;
			lvwColumnSorter.columntype[2]=1;
			lvwColumnSorter.columntype[3]=1;
			lvwColumnSorter.columntype[4]=1;
			lvwColumnSorter.columntype[5]=1;
			lvwColumnSorter.columntype[6]=1;
			lvwColumnSorter.columntype[7]=1;
			lvwColumnSorter.columntype[8]=1;
			lvwColumnSorter.columntype[9]=1;
			lvwColumnSorter.columntype[10]=1;

			maxwordsS.SelectedIndex=0;

			exlstorage=new KNExcludeFilterStorage();
			// If the saved file exists but Load returns null, the file is deleted and an empty
			// storage is used, so the same file does not fail each time the form opens.
			if(System.IO.File.Exists(new UtilStore().GetApplicationPath()+"mlb_excllist.dat")) {
				exlstorage=exlstorage.Load(new UtilStore().GetApplicationPath()+"mlb_excllist.dat");
				if(exlstorage==null) {
					System.IO.File.Delete(new UtilStore().GetApplicationPath()+"mlb_excllist.dat");
					exlstorage=new KNExcludeFilterStorage();
				}
			}

			blinkL.Visible=false;
			// A form opened with a URL starts the calculation once its window is shown.
			if(url!="")
				Shown+=new EventHandler(densityB_Click);
		}
		protected override void Dispose( bool disposing ) {
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(KNKWDensity));
			this.densityB = new System.Windows.Forms.Button();
			this.urlT = new System.Windows.Forms.TextBox();
			this.keywLV = new MassiveKeywordListBuilder.Util.ListViewCursorEx();
			this.columnHeader24 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader10 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader11 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader6 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader7 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader8 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader9 = new System.Windows.Forms.ColumnHeader();
			this.label1 = new System.Windows.Forms.Label();
			this.printB = new System.Windows.Forms.Button();
			this.blinkL = new System.Windows.Forms.Label();
			this.pictureBox8 = new System.Windows.Forms.PictureBox();
			this.excludeB = new System.Windows.Forms.Button();
			this.contextMenu1 = new System.Windows.Forms.ContextMenu();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.label2 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.maxwordsS = new System.Windows.Forms.ComboBox();
			this.SuspendLayout();
			// 
			// densityB
			// 
			this.densityB.Location = new System.Drawing.Point(400, 4);
			this.densityB.Name = "densityB";
			this.densityB.Size = new System.Drawing.Size(120, 23);
			this.densityB.TabIndex = 47;
			this.densityB.Text = "Get Keyword Density";
			this.densityB.Click += new System.EventHandler(this.densityB_Click);
			// 
			// urlT
			// 
			this.urlT.Location = new System.Drawing.Point(64, 4);
			this.urlT.Name = "urlT";
			this.urlT.Size = new System.Drawing.Size(328, 20);
			this.urlT.TabIndex = 46;
			this.urlT.Text = "";
			// 
			// keywLV
			// 
			this.keywLV.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
																					  this.columnHeader24,
																					  this.columnHeader1,
																					  this.columnHeader2,
																					  this.columnHeader10,
																					  this.columnHeader11,
																					  this.columnHeader3,
																					  this.columnHeader4,
																					  this.columnHeader5,
																					  this.columnHeader6,
																					  this.columnHeader7,
																					  this.columnHeader8,
																					  this.columnHeader9});
			this.keywLV.FullRowSelect = true;
			this.keywLV.GridLines = true;
			this.keywLV.HideSelection = false;
			this.keywLV.HoverSelection = true;
			this.keywLV.Location = new System.Drawing.Point(0, 56);
			this.keywLV.MultiSelect = false;
			this.keywLV.Name = "keywLV";
			this.keywLV.Size = new System.Drawing.Size(696, 320);
			this.keywLV.Sorting = System.Windows.Forms.SortOrder.Ascending;
			this.keywLV.TabIndex = 44;
			this.keywLV.View = System.Windows.Forms.View.Details;
			this.keywLV.MouseDown += new System.Windows.Forms.MouseEventHandler(this.keywLV_MouseDown);
			this.keywLV.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.keywLV_ColumnClick);
			// 
			// columnHeader24
			// 
			this.columnHeader24.Text = "Keyword";
			this.columnHeader24.Width = 156;
			// 
			// columnHeader1
			// 
			this.columnHeader1.Text = "Total";
			this.columnHeader1.Width = 43;
			// 
			// columnHeader2
			// 
			this.columnHeader2.Text = "Density";
			this.columnHeader2.Width = 62;
			// 
			// columnHeader10
			// 
			this.columnHeader10.Text = "BODY";
			this.columnHeader10.Width = 48;
			// 
			// columnHeader11
			// 
			this.columnHeader11.Text = "TITLE";
			this.columnHeader11.Width = 48;
			// 
			// columnHeader3
			// 
			this.columnHeader3.Text = "DESC";
			this.columnHeader3.Width = 46;
			// 
			// columnHeader4
			// 
			this.columnHeader4.Text = "KW Meta";
			this.columnHeader4.Width = 63;
			// 
			// columnHeader5
			// 
			this.columnHeader5.Text = "H1";
			this.columnHeader5.Width = 28;
			// 
			// columnHeader6
			// 
			this.columnHeader6.Text = "H2";
			this.columnHeader6.Width = 29;
			// 
			// columnHeader7
			// 
			this.columnHeader7.Text = "H3-H5";
			this.columnHeader7.Width = 49;
			// 
			// columnHeader8
			// 
			this.columnHeader8.Text = "ANCHOR";
			this.columnHeader8.Width = 65;
			// 
			// columnHeader9
			// 
			this.columnHeader9.Text = "BOLD";
			this.columnHeader9.Width = 45;
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(0, 8);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(64, 16);
			this.label1.TabIndex = 48;
			this.label1.Text = "URL http://";
			// 
			// printB
			// 
			this.printB.Image = ((System.Drawing.Image)(resources.GetObject("printB.Image")));
			this.printB.ImageAlign = System.Drawing.ContentAlignment.BottomCenter;
			this.printB.Location = new System.Drawing.Point(664, 0);
			this.printB.Name = "printB";
			this.printB.Size = new System.Drawing.Size(32, 32);
			this.printB.TabIndex = 49;
			this.printB.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.printB.Click += new System.EventHandler(this.printB_Click);
			// 
			// blinkL
			// 
			this.blinkL.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.blinkL.ForeColor = System.Drawing.Color.Red;
			this.blinkL.Location = new System.Drawing.Point(8, 32);
			this.blinkL.Name = "blinkL";
			this.blinkL.Size = new System.Drawing.Size(176, 16);
			this.blinkL.TabIndex = 51;
			this.blinkL.Text = "Please wait… retrieving data ...";
			// 
			// pictureBox8
			// 
			this.pictureBox8.Cursor = System.Windows.Forms.Cursors.Hand;
			this.pictureBox8.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox8.Image")));
			this.pictureBox8.Location = new System.Drawing.Point(632, 5);
			this.pictureBox8.Name = "pictureBox8";
			this.pictureBox8.Size = new System.Drawing.Size(24, 24);
			this.pictureBox8.TabIndex = 52;
			this.pictureBox8.TabStop = false;
			this.pictureBox8.Click += new System.EventHandler(this.pictureBox8_Click);
			// 
			// excludeB
			// 
			this.excludeB.Location = new System.Drawing.Point(522, 4);
			this.excludeB.Name = "excludeB";
			this.excludeB.Size = new System.Drawing.Size(88, 23);
			this.excludeB.TabIndex = 53;
			this.excludeB.Text = "Exclude Filter";
			this.excludeB.Click += new System.EventHandler(this.excludeB_Click);
			// 
			// contextMenu1
			// 
			this.contextMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																						  this.menuItem1});
			this.contextMenu1.Popup += new System.EventHandler(this.contextMenu1_Popup);
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 0;
			this.menuItem1.Text = "Add To Exclude Filter";
			this.menuItem1.Click += new System.EventHandler(this.menuItem1_Click);
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(208, 32);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(120, 16);
			this.label2.TabIndex = 54;
			this.label2.Text = "Include keywords >=";
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(360, 32);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(56, 16);
			this.label3.TabIndex = 55;
			this.label3.Text = "words";
			// 
			// maxwordsS
			// 
			this.maxwordsS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.maxwordsS.Items.AddRange(new object[] {
														   "1",
														   "2",
														   "3"});
			this.maxwordsS.Location = new System.Drawing.Point(320, 29);
			this.maxwordsS.Name = "maxwordsS";
			this.maxwordsS.Size = new System.Drawing.Size(40, 21);
			this.maxwordsS.TabIndex = 56;
			this.maxwordsS.SelectedIndexChanged += new System.EventHandler(this.maxwordsS_SelectedIndexChanged);
			// 
			// KNKWDensity
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(696, 381);
			this.Controls.Add(this.maxwordsS);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.excludeB);
			this.Controls.Add(this.pictureBox8);
			this.Controls.Add(this.blinkL);
			this.Controls.Add(this.printB);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.densityB);
			this.Controls.Add(this.urlT);
			this.Controls.Add(this.keywLV);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.Name = "KNKWDensity";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Keyword Density";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.KNKWDensity_Closing);
			this.ResumeLayout(false);

		}
		#endregion

		private void keywLV_ColumnClick(object sender, ColumnClickEventArgs e)
		{
			// Clicking the column already sorted on flips its order; clicking another column sorts
			// it ascending.
			if(e.Column==lvwColumnSorter.SortColumn) {
				// Reverse the current sort direction for this column.
				if (lvwColumnSorter.Order==SortOrder.Ascending) {
					lvwColumnSorter.Order=SortOrder.Descending;
				}
				else {
					lvwColumnSorter.Order=SortOrder.Ascending;
				}
			}
			else {
				// Set the column number that is to be sorted; default to ascending.
				lvwColumnSorter.SortColumn=e.Column;
				lvwColumnSorter.Order=SortOrder.Ascending;
			}
			keywLV.Sort();

		}

		/// <summary>
		/// Keeps a row only if its text is in neither exclList nor defexclList and it has at least
		/// SelectedIndex+1 space-separated words; with "2" selected, "red apple" stays and "apple"
		/// is dropped.
		/// </summary>
		public void DensityShow() {
		
			densityB.Enabled=false;
			printB.Enabled=false;
			excludeB.Enabled=false;
			maxwordsS.Enabled=false;

			keywLV.BeginUpdate();
			keywLV.Items.Clear();

			if(founditems!=null) {
				ArrayList tmparr=new ArrayList();
				foreach(ListViewItem item in founditems) {
					if(exlstorage.exclList[item.Text]==null && exlstorage.defexclList[item.Text]==null && (maxwordsS.SelectedIndex+1)<=item.Text.Split(" ".ToCharArray()).Length) {
						tmparr.Add(item);
					}
				}

				if(tmparr.Count>0) {
					// The rows are copied to an array so AddRange adds them in one call inside
					// BeginUpdate/EndUpdate.
					ListViewItem[] itemarr=new ListViewItem[tmparr.Count];
					for(int i=0;i<tmparr.Count;i++) { itemarr[i]=(ListViewItem)tmparr[i]; }
					keywLV.Items.AddRange(itemarr);
				}
			}

			keywLV.EndUpdate();

			// Column 1 is set ascending and then the click handler runs for column 1; since that
			// matches SortColumn, the handler flips it, so the list ends sorted by Total,
			// descending.
			ListViewColumnSorter sorter=(ListViewColumnSorter)keywLV.ListViewItemSorter;
			sorter.SortColumn=1;
			sorter.Order=SortOrder.Ascending;
			keywLV_ColumnClick(keywLV,new ColumnClickEventArgs(1));

			densityB.Enabled=true;
			printB.Enabled=true;
			excludeB.Enabled=true;
			maxwordsS.Enabled=true;
		}

		public void DensityThread() {

			// The download and the counting run on this thread; each change to the window runs on
			// the window's own thread.
			Invoke(new MethodInvoker(delegate() {
			keywLV.Items.Clear();

			blinkL.Text="Please wait... retrieving data ...";
			blinkL.Visible=true;
			blinkL.Refresh();
			Refresh();

			densityB.Enabled=false;
			printB.Enabled=false;
			excludeB.Enabled=false;
			maxwordsS.Enabled=false;
			}));

			bool sucsess=false;

			try {

				// get URL
				string url=((string)Invoke(new Func<string>(delegate() { return urlT.Text; }))).Trim();
				if(url.IndexOf("http://")!=0)
					url="http://"+url;

				founditems=new ArrayList();
				string page=UtilStore.DownloadURL(url,mainform,true);
				// An empty page skips counting, leaves founditems empty and still counts as
				// success, so the "Data unavailable" message follows.
				if(page!="") {
					Invoke(new MethodInvoker(delegate() {
					blinkL.Text="Please wait… calculating data ...";
					blinkL.Refresh();
					}));

					Hashtable wordcounts=new Hashtable();
					SERPDensityCalculator densitycalculator=new SERPDensityCalculator(mainform);
					SERPPage serppage=densitycalculator.parsePage(page,url,true);
					// Count of space-separated pieces of the page text; it is the denominator of
					// every density.
					int allwords=serppage.text.Split(" ".ToCharArray()).Length;

					Invoke(new MethodInvoker(delegate() { blinkL.Text="Please wait... calculating data, phase 1..."; }));
					// All three phases fill the same hashtable, so singles, pairs and triples end
					// up together as SERPWord values.
					densitycalculator.getWordCounts(serppage,wordcounts);
					Invoke(new MethodInvoker(delegate() { blinkL.Text="Please wait... calculating data, phase 2..."; }));
					densitycalculator.getWordPairCounts(serppage,wordcounts);
					Invoke(new MethodInvoker(delegate() { blinkL.Text="Please wait... calculating data, phase 3..."; }));
					densitycalculator.getWordTripleCounts(serppage,wordcounts);

					foreach(SERPWord sw in wordcounts.Values) {
						// Terms seen fewer than minok times get no row.
						if(sw.total>=densitycalculator.minok) {

							ListViewItem newitem=new ListViewItem(sw.word);
							newitem.SubItems.Add(sw.total.ToString("###,###,##0"));
							// Density is total times 100 over allwords: 12 hits in 400 words gives
							// 3, shown as "3 %".
							sw.density=Convert.ToDouble(sw.total)*100/allwords;
							newitem.SubItems.Add(sw.density.ToString("###,##0.##")+" %");
							newitem.SubItems.Add(sw.body.ToString("###,###,##0"));
							newitem.SubItems.Add(sw.title.ToString("###,###,##0"));
							// A non-zero count in a section gets a light blue cell;
							// UseItemStyleForSubItems must be false for a sub-item's own BackColor
							// to show.
							if(sw.title!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.description.ToString("###,###,##0"));
							if(sw.description!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.keywords.ToString("###,###,##0"));
							if(sw.keywords!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.h1.ToString("###,###,##0"));
							if(sw.h1!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.h2.ToString("###,###,##0"));
							if(sw.h2!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.h345.ToString("###,###,##0"));
							if(sw.h345!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.a.ToString("###,###,##0"));
							if(sw.a!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}
							newitem.SubItems.Add(sw.b.ToString("###,###,##0"));
							if(sw.b!=0) {
								newitem.UseItemStyleForSubItems=false;
								newitem.SubItems[newitem.SubItems.Count-1].BackColor=Color.FromArgb(204,255,255);
							}

							founditems.Add(newitem);
						}
					}
					wordcounts=null;
				}
				sucsess=true;
					
			}
			catch(Exception ex) {
				// The abort raised when the form closes is neither logged nor shown.
				if(!(ex is ThreadAbortException)) {
					Util.Logger.Log(ex,"78jdsfbjdsnf9");
					Invoke(new MethodInvoker(delegate() {
					MessageBox.Show(this,"Site or Search Engine not responding… please try again later.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
					}));
					sucsess=false;
				}
			}
			finally {
				// Runs on the window's thread after success or failure; the message depends on the
				// rows left after filtering, so a page whose terms are all excluded also reports
				// "Data unavailable".
				Invoke(new MethodInvoker(delegate() {
				maxwordsS.Enabled=true;
				densityB.Enabled=true;
				excludeB.Enabled=true;
				printB.Enabled=true;

				blinkL.Text="Please wait... displaying data ...";
				blinkL.Refresh();
				DensityShow();
				
				blinkL.Visible=false;

				if(sucsess) {
					if(keywLV.Items.Count>0)
						MessageBox.Show(this,"Done",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Information);
					else 
						MessageBox.Show(this,"Data unavailable at this time.\n\nThis may be due to incorrect format of the URL you entered, or server is not available at current time.  Do NOT use the http:// when entering a URL.  Do include the www. when it is applicable.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Information);
				}
				}));
			}

		}

		private void densityB_Click(object sender, System.EventArgs e) {
		
			// With no URL nothing starts and the wait label stays hidden.
			if(urlT.Text=="")
				return;

			blinkL.Text="Please wait... retrieving data ...";
			blinkL.Visible=true;
			blinkL.Refresh();

			// The download runs on a background thread so closing the form does not wait for it; the
			// form's Closing ends the thread, and what the closed form can no longer show is left.
			thrd=new Thread(delegate() {
				try { DensityThread(); }
				catch(Exception) { if(!IsDisposed && !Disposing) throw; }
			});
			thrd.IsBackground=true;
			thrd.Start();
		}

		private void printB_Click(object sender, System.EventArgs e) {
		
			// The printer takes its DPI from the form's own graphics; an exception from the
			// preview is shown in a message box.
			TabPrint printavto=new TabPrint();
			Graphics gr=CreateGraphics();
				printavto.m_fDpi=gr.DpiX;
			gr.Dispose();

			printavto.m_strTitle1="SERP View::"+urlT.Text+"::Keyword Density";
			printavto.m_strTitle2="";
			
			printavto.listView1=keywLV;
			printavto.listView2=null;
			try {
				printavto.Font=Font;
				printavto.PrintPreview();
			}
			catch (Exception ex) {
				MessageBox.Show(this,ex.Message,KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
			}
		}

		private void pictureBox8_Click(object sender, System.EventArgs e) {
			// Opens the help page in the default browser.
			Process.Start(new UtilStore().GetDefaultBrowserPath(),"http://www.vendor-help.example/serpview/help/keyworddensitytool.htm");
		}

		private void keywLV_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
			// Only a right click on a row records its text and opens the menu at the click point.
			if( e.Button==MouseButtons.Right && keywLV.GetItemAt(e.X,e.Y)!=null) {
				contentMenuStr=keywLV.GetItemAt(e.X,e.Y).Text;
				contextMenu1.Show(keywLV,new Point(e.X,e.Y)); 
			}
		}

		private void excludeB_Click(object sender, System.EventArgs e) {
			// The dialog is modal; after it closes the checkbox state is copied back, and the
			// default list is reloaded or cleared before the rows are re-filtered.
			KNExcludeFilter excludefilter=new KNExcludeFilter(this);
			excludefilter.usedefaultexcludeCB.Checked=exlstorage.usedefexcl;
			excludefilter.ShowDialog();

			exlstorage.usedefexcl=excludefilter.usedefaultexcludeCB.Checked;
			if(exlstorage.usedefexcl)
				exlstorage.loadDefExclList();
			else
				exlstorage.defexclList.Clear();

			DensityShow();
		}

		private void KNKWDensity_Closing(object sender, System.ComponentModel.CancelEventArgs e) {
			// The thread is aborted before saving, and the saved exclusions are what the
			// constructor loads next time.
			if(thrd!=null)
				thrd.Abort();

			exlstorage.Save(new UtilStore().GetApplicationPath()+"mlb_excllist.dat");
		}

		private void menuItem1_Click(object sender, System.EventArgs e) {
			keywLV.Enabled=false;
			// A keyword is added only once; the first matching visible row is removed, while
			// founditems keeps it and DensityShow filters it out from then on.
			if(exlstorage.exclList[contentMenuStr]==null) {
				exlstorage.exclList.Add(contentMenuStr,contentMenuStr);
				for(int i=0;i<keywLV.Items.Count;i++) {
					if(keywLV.Items[i].Text==contentMenuStr) {
						keywLV.Items.RemoveAt(i);
						keywLV.SelectedItems.Clear();
						keywLV.Enabled=true;
						return;
					}
				}
			}
			keywLV.Enabled=true;
		}

		private void maxwordsS_SelectedIndexChanged(object sender, System.EventArgs e) {
			// Re-filters the stored rows for the new minimum word count.
			DensityShow();
		}

		private void contextMenu1_Popup(object sender, EventArgs e) {
		
		}
		


	}
}
