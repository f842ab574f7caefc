/*
 * A settings dialog for the keyword builder. The constructor copies values from the parent
 * window's setupstorage into the controls. Apply writes them back and serializes the storage to
 * its ini file. The sliders keep delay and timeout in whole seconds, while storage keeps them in
 * milliseconds. Changed AdWords credentials are refused until the Test button has logged in with
 * them and set adw_test. Language codes are stored by looking up saved indexes in comma-separated
 * lists that are built inside Apply.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Web;
using System.Threading;
using MassiveKeywordListBuilder.Util;

namespace MassiveKeywordListBuilder
{
	/// <summary>
	/// Edits stay in the controls and reach the parent's setupstorage only when Apply runs; Cancel
	/// and the close box discard them.
	/// </summary>
	public class KNSetupForm : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button applyB;
		private System.Windows.Forms.Button cancelB;
		private System.Windows.Forms.Label licensedtoT;
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage tabPage1;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.TextBox proxyServerT;
		private System.Windows.Forms.TextBox proxyPortT;
		private System.Windows.Forms.CheckBox proxyUseCB;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.GroupBox groupBox5;
		private System.Windows.Forms.Label label27;
		public System.Windows.Forms.TrackBar maxThreadsTB;
		private System.Windows.Forms.TabPage tabPage6;
		private System.Windows.Forms.Label label75;
		private System.Windows.Forms.Button connectionRestoreDefB;
		private System.Windows.Forms.Label label101;
		public System.Windows.Forms.TrackBar delayFactorTB;
		private System.Windows.Forms.Label label73;
		public System.Windows.Forms.TrackBar delayFreqFactorTB;
		private System.Windows.Forms.Label label74;
		public System.Windows.Forms.TrackBar connectionTimeOutTB;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.TextBox adw_loginT;
		private System.Windows.Forms.TextBox adw_pwdT;
		private System.Windows.Forms.Button regAdwordsB;
		private System.Windows.Forms.Button testAdwAcntB;
		private System.Windows.Forms.Label label4;
		/// <summary>
		/// Parent window whose setupstorage supplies the initial values and receives the saved
		/// ones.
		/// </summary>
		private KNMassiveKWList mainform;
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// Background thread that Closing aborts and clears, if one is set.
		/// </summary>
		private System.Threading.Thread infoloadthrd = null;

		/// <summary>
		/// Becomes true only after a successful account test; Apply reads it before accepting
		/// changed credentials.
		/// </summary>
		public bool adw_test = false;

		public KNSetupForm(KNMassiveKWList parentform)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			this.mainform = parentform;
			this.licensedtoT.Text = mainform.setupstorage.regname;
			this.adw_test = false;
			this.proxyServerT.Text = mainform.setupstorage.proxyServer;
			this.proxyPortT.Text = mainform.setupstorage.proxyPort;
			this.proxyUseCB.Checked = mainform.setupstorage.proxyUse;

			this.adw_loginT.Text = mainform.setupstorage.adw_login;
			this.adw_pwdT.Text = mainform.setupstorage.adw_pwd;

			this.Text = "Massive Keyword List Builder Setup. Registered to: " + mainform.setupstorage.regname;

			// A slider throws if the stored value lies outside its designer range: threads 1–12,
			// delay 1–12, frequency 8–20, timeout 8–40.
			maxThreadsTB.Value = mainform.setupstorage.maxThreads;

			// Storage holds milliseconds and the slider shows seconds, so 3000 shows as 3; integer
			// division also turns 3500 into 3.
			delayFactorTB.Value = mainform.setupstorage.delayFactorTB/1000;
			delayFreqFactorTB.Value = mainform.setupstorage.delayFreqFactorTB;
			connectionTimeOutTB.Value = mainform.setupstorage.connectionTimeOutTB/1000;

		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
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
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(KNSetupForm));
			this.label1 = new System.Windows.Forms.Label();
			this.licensedtoT = new System.Windows.Forms.Label();
			this.applyB = new System.Windows.Forms.Button();
			this.cancelB = new System.Windows.Forms.Button();
			this.tabControl1 = new System.Windows.Forms.TabControl();
			this.tabPage1 = new System.Windows.Forms.TabPage();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.regAdwordsB = new System.Windows.Forms.Button();
			this.adw_pwdT = new System.Windows.Forms.TextBox();
			this.adw_loginT = new System.Windows.Forms.TextBox();
			this.label3 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.testAdwAcntB = new System.Windows.Forms.Button();
			this.tabPage6 = new System.Windows.Forms.TabPage();
			this.label74 = new System.Windows.Forms.Label();
			this.connectionTimeOutTB = new System.Windows.Forms.TrackBar();
			this.label73 = new System.Windows.Forms.Label();
			this.delayFreqFactorTB = new System.Windows.Forms.TrackBar();
			this.label101 = new System.Windows.Forms.Label();
			this.delayFactorTB = new System.Windows.Forms.TrackBar();
			this.connectionRestoreDefB = new System.Windows.Forms.Button();
			this.label75 = new System.Windows.Forms.Label();
			this.label27 = new System.Windows.Forms.Label();
			this.maxThreadsTB = new System.Windows.Forms.TrackBar();
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			this.label7 = new System.Windows.Forms.Label();
			this.proxyPortT = new System.Windows.Forms.TextBox();
			this.label8 = new System.Windows.Forms.Label();
			this.proxyUseCB = new System.Windows.Forms.CheckBox();
			this.label6 = new System.Windows.Forms.Label();
			this.proxyServerT = new System.Windows.Forms.TextBox();
			this.label4 = new System.Windows.Forms.Label();
			this.tabControl1.SuspendLayout();
			this.tabPage1.SuspendLayout();
			this.groupBox1.SuspendLayout();
			this.tabPage6.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.connectionTimeOutTB)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.delayFreqFactorTB)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.delayFactorTB)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.maxThreadsTB)).BeginInit();
			this.groupBox5.SuspendLayout();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(8, 8);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(144, 23);
			this.label1.TabIndex = 0;
			this.label1.Text = "Program Licensed to:";
			// 
			// licensedtoT
			// 
			this.licensedtoT.Location = new System.Drawing.Point(168, 8);
			this.licensedtoT.Name = "licensedtoT";
			this.licensedtoT.Size = new System.Drawing.Size(96, 16);
			this.licensedtoT.TabIndex = 1;
			this.licensedtoT.Text = "Sample User";
			// 
			// applyB
			// 
			this.applyB.Location = new System.Drawing.Point(344, 480);
			this.applyB.Name = "applyB";
			this.applyB.TabIndex = 3;
			this.applyB.Text = "Apply";
			this.applyB.Click += new System.EventHandler(this.applyB_Click);
			// 
			// cancelB
			// 
			this.cancelB.Location = new System.Drawing.Point(424, 480);
			this.cancelB.Name = "cancelB";
			this.cancelB.TabIndex = 4;
			this.cancelB.Text = "Cancel";
			this.cancelB.Click += new System.EventHandler(this.cancelB_Click);
			// 
			// tabControl1
			// 
			this.tabControl1.Controls.Add(this.tabPage1);
			this.tabControl1.Controls.Add(this.tabPage6);
			this.tabControl1.Location = new System.Drawing.Point(0, 0);
			this.tabControl1.Name = "tabControl1";
			this.tabControl1.SelectedIndex = 0;
			this.tabControl1.Size = new System.Drawing.Size(504, 464);
			this.tabControl1.TabIndex = 7;
			// 
			// tabPage1
			// 
			this.tabPage1.Controls.Add(this.groupBox1);
			this.tabPage1.Controls.Add(this.licensedtoT);
			this.tabPage1.Controls.Add(this.label1);
			this.tabPage1.Location = new System.Drawing.Point(4, 22);
			this.tabPage1.Name = "tabPage1";
			this.tabPage1.Size = new System.Drawing.Size(496, 438);
			this.tabPage1.TabIndex = 0;
			this.tabPage1.Text = "Main";
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.label4);
			this.groupBox1.Controls.Add(this.regAdwordsB);
			this.groupBox1.Controls.Add(this.adw_pwdT);
			this.groupBox1.Controls.Add(this.adw_loginT);
			this.groupBox1.Controls.Add(this.label3);
			this.groupBox1.Controls.Add(this.label2);
			this.groupBox1.Controls.Add(this.testAdwAcntB);
			this.groupBox1.Location = new System.Drawing.Point(8, 32);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(480, 128);
			this.groupBox1.TabIndex = 2;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = " Adwords Info ";
			// 
			// regAdwordsB
			// 
			this.regAdwordsB.Location = new System.Drawing.Point(304, 80);
			this.regAdwordsB.Name = "regAdwordsB";
			this.regAdwordsB.Size = new System.Drawing.Size(152, 23);
			this.regAdwordsB.TabIndex = 4;
			this.regAdwordsB.Text = "Register Adwords Account";
			this.regAdwordsB.Click += new System.EventHandler(this.regAdwordsB_Click);
			// 
			// adw_pwdT
			// 
			this.adw_pwdT.Location = new System.Drawing.Point(160, 48);
			this.adw_pwdT.Name = "adw_pwdT";
			this.adw_pwdT.PasswordChar = '*';
			this.adw_pwdT.Size = new System.Drawing.Size(296, 20);
			this.adw_pwdT.TabIndex = 3;
			this.adw_pwdT.Text = "";
			// 
			// adw_loginT
			// 
			this.adw_loginT.Location = new System.Drawing.Point(160, 24);
			this.adw_loginT.Name = "adw_loginT";
			this.adw_loginT.Size = new System.Drawing.Size(296, 20);
			this.adw_loginT.TabIndex = 2;
			this.adw_loginT.Text = "";
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(8, 48);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(144, 23);
			this.label3.TabIndex = 1;
			this.label3.Text = "Adwords Password";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(8, 24);
			this.label2.Name = "label2";
			this.label2.TabIndex = 0;
			this.label2.Text = "Adwords Login";
			// 
			// testAdwAcntB
			// 
			this.testAdwAcntB.Location = new System.Drawing.Point(144, 80);
			this.testAdwAcntB.Name = "testAdwAcntB";
			this.testAdwAcntB.Size = new System.Drawing.Size(152, 23);
			this.testAdwAcntB.TabIndex = 6;
			this.testAdwAcntB.Text = "Test AdWords Account";
			this.testAdwAcntB.Click += new System.EventHandler(this.testAdwAcntB_Click);
			// 
			// tabPage6
			// 
			this.tabPage6.Controls.Add(this.label74);
			this.tabPage6.Controls.Add(this.connectionTimeOutTB);
			this.tabPage6.Controls.Add(this.label73);
			this.tabPage6.Controls.Add(this.delayFreqFactorTB);
			this.tabPage6.Controls.Add(this.label101);
			this.tabPage6.Controls.Add(this.delayFactorTB);
			this.tabPage6.Controls.Add(this.connectionRestoreDefB);
			this.tabPage6.Controls.Add(this.label75);
			this.tabPage6.Controls.Add(this.label27);
			this.tabPage6.Controls.Add(this.maxThreadsTB);
			this.tabPage6.Controls.Add(this.groupBox5);
			this.tabPage6.Location = new System.Drawing.Point(4, 22);
			this.tabPage6.Name = "tabPage6";
			this.tabPage6.Size = new System.Drawing.Size(496, 438);
			this.tabPage6.TabIndex = 2;
			this.tabPage6.Text = "Connection";
			// 
			// label74
			// 
			this.label74.Location = new System.Drawing.Point(16, 376);
			this.label74.Name = "label74";
			this.label74.Size = new System.Drawing.Size(208, 16);
			this.label74.TabIndex = 28;
			this.label74.Text = "Connection Timeout Factor:";
			// 
			// connectionTimeOutTB
			// 
			this.connectionTimeOutTB.LargeChange = 4;
			this.connectionTimeOutTB.Location = new System.Drawing.Point(16, 392);
			this.connectionTimeOutTB.Maximum = 40;
			this.connectionTimeOutTB.Minimum = 8;
			this.connectionTimeOutTB.Name = "connectionTimeOutTB";
			this.connectionTimeOutTB.Size = new System.Drawing.Size(472, 42);
			this.connectionTimeOutTB.SmallChange = 10;
			this.connectionTimeOutTB.TabIndex = 27;
			this.connectionTimeOutTB.Value = 15;
			// 
			// label73
			// 
			this.label73.Location = new System.Drawing.Point(16, 320);
			this.label73.Name = "label73";
			this.label73.Size = new System.Drawing.Size(208, 16);
			this.label73.TabIndex = 26;
			this.label73.Text = "Connection Delay Frequency Factor:";
			// 
			// delayFreqFactorTB
			// 
			this.delayFreqFactorTB.LargeChange = 4;
			this.delayFreqFactorTB.Location = new System.Drawing.Point(16, 336);
			this.delayFreqFactorTB.Maximum = 20;
			this.delayFreqFactorTB.Minimum = 8;
			this.delayFreqFactorTB.Name = "delayFreqFactorTB";
			this.delayFreqFactorTB.Size = new System.Drawing.Size(472, 42);
			this.delayFreqFactorTB.SmallChange = 10;
			this.delayFreqFactorTB.TabIndex = 25;
			this.delayFreqFactorTB.Value = 15;
			// 
			// label101
			// 
			this.label101.Location = new System.Drawing.Point(16, 264);
			this.label101.Name = "label101";
			this.label101.Size = new System.Drawing.Size(168, 16);
			this.label101.TabIndex = 24;
			this.label101.Text = "Connection Delay Factor:";
			// 
			// delayFactorTB
			// 
			this.delayFactorTB.LargeChange = 4;
			this.delayFactorTB.Location = new System.Drawing.Point(16, 280);
			this.delayFactorTB.Maximum = 12;
			this.delayFactorTB.Minimum = 1;
			this.delayFactorTB.Name = "delayFactorTB";
			this.delayFactorTB.Size = new System.Drawing.Size(472, 42);
			this.delayFactorTB.SmallChange = 10;
			this.delayFactorTB.TabIndex = 23;
			this.delayFactorTB.Value = 3;
			// 
			// connectionRestoreDefB
			// 
			this.connectionRestoreDefB.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.connectionRestoreDefB.Location = new System.Drawing.Point(360, 256);
			this.connectionRestoreDefB.Name = "connectionRestoreDefB";
			this.connectionRestoreDefB.Size = new System.Drawing.Size(120, 24);
			this.connectionRestoreDefB.TabIndex = 22;
			this.connectionRestoreDefB.Text = "Restore Defaults";
			this.connectionRestoreDefB.Click += new System.EventHandler(this.connectionRestoreDefB_Click);
			// 
			// label75
			// 
			this.label75.ForeColor = System.Drawing.Color.Blue;
			this.label75.Location = new System.Drawing.Point(16, 208);
			this.label75.Name = "label75";
			this.label75.Size = new System.Drawing.Size(472, 56);
			this.label75.TabIndex = 16;
			this.label75.Text = "It is recommended that you set the Threads to no more than half of the maximum.  Increasing the threads to the maximum setting may offer additional processing speed, but may also result in increased connection errors.  Trial and error may be necessary to obtain the optimal setting for your situation.";
			// 
			// label27
			// 
			this.label27.Location = new System.Drawing.Point(16, 136);
			this.label27.Name = "label27";
			this.label27.TabIndex = 12;
			this.label27.Text = "Threads  to use:";
			// 
			// maxThreadsTB
			// 
			this.maxThreadsTB.LargeChange = 4;
			this.maxThreadsTB.Location = new System.Drawing.Point(16, 160);
			this.maxThreadsTB.Maximum = 12;
			this.maxThreadsTB.Minimum = 1;
			this.maxThreadsTB.Name = "maxThreadsTB";
			this.maxThreadsTB.Size = new System.Drawing.Size(472, 42);
			this.maxThreadsTB.SmallChange = 10;
			this.maxThreadsTB.TabIndex = 11;
			this.maxThreadsTB.Value = 3;
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.label7);
			this.groupBox5.Controls.Add(this.proxyPortT);
			this.groupBox5.Controls.Add(this.label8);
			this.groupBox5.Controls.Add(this.proxyUseCB);
			this.groupBox5.Controls.Add(this.label6);
			this.groupBox5.Controls.Add(this.proxyServerT);
			this.groupBox5.Location = new System.Drawing.Point(8, 8);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(480, 112);
			this.groupBox5.TabIndex = 10;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "Proxy";
			// 
			// label7
			// 
			this.label7.Location = new System.Drawing.Point(8, 48);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(100, 16);
			this.label7.TabIndex = 6;
			this.label7.Text = "Port:";
			// 
			// proxyPortT
			// 
			this.proxyPortT.Location = new System.Drawing.Point(120, 48);
			this.proxyPortT.MaxLength = 20;
			this.proxyPortT.Name = "proxyPortT";
			this.proxyPortT.Size = new System.Drawing.Size(88, 20);
			this.proxyPortT.TabIndex = 7;
			this.proxyPortT.Text = "";
			// 
			// label8
			// 
			this.label8.Location = new System.Drawing.Point(8, 72);
			this.label8.Name = "label8";
			this.label8.TabIndex = 9;
			this.label8.Text = "Use Proxy";
			// 
			// proxyUseCB
			// 
			this.proxyUseCB.Location = new System.Drawing.Point(120, 72);
			this.proxyUseCB.Name = "proxyUseCB";
			this.proxyUseCB.Size = new System.Drawing.Size(16, 24);
			this.proxyUseCB.TabIndex = 8;
			this.proxyUseCB.Text = "checkBox1";
			// 
			// label6
			// 
			this.label6.Location = new System.Drawing.Point(8, 24);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(100, 16);
			this.label6.TabIndex = 4;
			this.label6.Text = "Server:";
			// 
			// proxyServerT
			// 
			this.proxyServerT.Location = new System.Drawing.Point(120, 24);
			this.proxyServerT.Name = "proxyServerT";
			this.proxyServerT.Size = new System.Drawing.Size(352, 20);
			this.proxyServerT.TabIndex = 5;
			this.proxyServerT.Text = "";
			// 
			// label4
			// 
			this.label4.ForeColor = System.Drawing.Color.Blue;
			this.label4.Location = new System.Drawing.Point(304, 104);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(168, 16);
			this.label4.TabIndex = 7;
			this.label4.Text = "(opens in new browser window)";
			// 
			// KNSetupForm
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(506, 511);
			this.Controls.Add(this.tabControl1);
			this.Controls.Add(this.cancelB);
			this.Controls.Add(this.applyB);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.Name = "KNSetupForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Massive Keyword List Builder Setup";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.KNSetupForm_Closing);
			this.tabControl1.ResumeLayout(false);
			this.tabPage1.ResumeLayout(false);
			this.groupBox1.ResumeLayout(false);
			this.tabPage6.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.connectionTimeOutTB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.delayFreqFactorTB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.delayFactorTB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.maxThreadsTB)).EndInit();
			this.groupBox5.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		private void cancelB_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void applyB_Click(object sender, System.EventArgs e)
		{

			// The test gate applies only when both fields are filled and one of them differs from
			// the saved value, so empty or unchanged credentials are saved without a test.
			if (this.adw_loginT.Text!="" && this.adw_pwdT.Text!="")
			{
				if (this.adw_loginT.Text!=mainform.setupstorage.adw_login || this.adw_pwdT.Text!=mainform.setupstorage.adw_pwd)
				{
					if (!this.adw_test)
					{
						MessageBox.Show(this, "You entered new AdWords Account info, please test account with button before apply.",
							Storages.KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Warning);
						return;
					}
				}
			}

			mainform.setupstorage.adw_login = this.adw_loginT.Text;
			mainform.setupstorage.adw_pwd = this.adw_pwdT.Text;

			//ADWORDS LANG
			string adworlstr="";
			// The leading comma makes the first element of Split empty, so index 0 selects no
			// language and index 1 selects the first code; googlelangindex 10 gives "lang_en".
			adworlstr+=",";
			adworlstr+="lang_ar,";
			adworlstr+="lang_bg,";
			adworlstr+="lang_ca,";
			adworlstr+="lang_zh-CN,";
			adworlstr+="lang_zh-TW,";
			adworlstr+="lang_hr,";
			adworlstr+="lang_cs,";
			adworlstr+="lang_da,";
			adworlstr+="lang_nl,";
			adworlstr+="lang_en,";
			adworlstr+="lang_et,";
			adworlstr+="lang_fi,";
			adworlstr+="lang_fr,";
			adworlstr+="lang_de,";
			adworlstr+="lang_el,";
			adworlstr+="lang_iw,";
			adworlstr+="lang_hu,";
			adworlstr+="lang_is,";
			adworlstr+="lang_id,";
			adworlstr+="lang_it,";
			adworlstr+="lang_ja,";
			adworlstr+="lang_ko,";
			adworlstr+="lang_lv,";
			adworlstr+="lang_lt,";
			adworlstr+="lang_no,";
			adworlstr+="lang_fa,";
			adworlstr+="lang_pl,";
			adworlstr+="lang_pt,";
			adworlstr+="lang_ro,";
			adworlstr+="lang_ru,";
			adworlstr+="lang_sr,";
			adworlstr+="lang_sk,";
			adworlstr+="lang_sl,";
			adworlstr+="lang_es,";
			adworlstr+="lang_sv,";
			adworlstr+="lang_th,";
			adworlstr+="lang_tr";

			// Yahoo uses the same codes, in the same order, as AdWords.
			string yahoolstr=adworlstr;

			//MSN LANG
			string msnlstr="";
			// This list uses other codes and has extra entries, so one index can name different
			// languages here and in the AdWords list; index 11 here is "en".
			msnlstr+=",";
			msnlstr+="sq,";
			msnlstr+="ar,";
			msnlstr+="bg,";
			msnlstr+="ca,";
			msnlstr+="zh_chs,";
			msnlstr+="zh_cht,";
			msnlstr+="hr,";
			msnlstr+="cs,";
			msnlstr+="da,";
			msnlstr+="nl,";
			msnlstr+="en,";
			msnlstr+="et,";
			msnlstr+="fi,";
			msnlstr+="fr,";
			msnlstr+="de,";
			msnlstr+="el,";
			msnlstr+="he,";
			msnlstr+="hu,";
			msnlstr+="is,";
			msnlstr+="id,";
			msnlstr+="it,";
			msnlstr+="ja,";
			msnlstr+="ko,";
			msnlstr+="lv,";
			msnlstr+="lt,";
			msnlstr+="ms,";
			msnlstr+="nb,";
			msnlstr+="fa,";
			msnlstr+="pl,";
			msnlstr+="pt,";
			msnlstr+="ro,";
			msnlstr+="ru,";
			msnlstr+="sk,";
			msnlstr+="sl,";
			msnlstr+="es,";
			msnlstr+="sv,";
			msnlstr+="th,";
			msnlstr+="tr";

			mainform.setupstorage.proxyServer = this.proxyServerT.Text.Trim();
			mainform.setupstorage.proxyPort = this.proxyPortT.Text.Trim();
			mainform.setupstorage.proxyUse = this.proxyUseCB.Checked;

			mainform.setupstorage.maxThreads = maxThreadsTB.Value;

			// An index past the last element throws IndexOutOfRangeException before serialization,
			// after credentials and proxy values are already in setupstorage.
			mainform.setupstorage.googlelangstr = adworlstr.Split(",".ToCharArray())[mainform.setupstorage.googlelangindex];
			mainform.setupstorage.yahoolangstr = yahoolstr.Split(",".ToCharArray())[mainform.setupstorage.yahoolangindex];
			mainform.setupstorage.msnlangstr = msnlstr.Split(",".ToCharArray())[mainform.setupstorage.msnlangindex];

			// Seconds go back to milliseconds (a slider at 15 stores 15000), and the timeout is
			// written to both connectionTimeOutTB and connectionTimeout.
			mainform.setupstorage.delayFactorTB = this.delayFactorTB.Value * 1000;
			mainform.setupstorage.delayFreqFactorTB = this.delayFreqFactorTB.Value;
			mainform.setupstorage.connectionTimeOutTB = this.connectionTimeOutTB.Value * 1000;
			mainform.setupstorage.connectionTimeout = this.connectionTimeOutTB.Value * 1000;

			// Serialization comes after every assignment, so the file receives the whole updated
			// set at once.
			KNSerializator knserial = new KNSerializator();
			knserial.IniSerialize(mainform.setupstorage, mainform.setupstorage.filename);

			this.Close();
		}

		/// <summary>
		/// Each help handler starts the browser path from UtilStore with a fixed help page.
		/// </summary>
		private void linkLabel1_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			System.Diagnostics.Process.Start(new UtilStore().GetDefaultBrowserPath(), "http://www.vendor-help.example/serpview/help/googlesoapapi.htm");
		}

		private void pictureBox12_Click(object sender, System.EventArgs e)
		{
			System.Diagnostics.Process.Start(new UtilStore().GetDefaultBrowserPath(),"http://www.vendor-help.example/help/programsetup.htm");
		}

		private void linkLabel2_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			System.Diagnostics.Process.Start(new UtilStore().GetDefaultBrowserPath(),"http://www.vendor-help.example/help/apisignup.htm#alexa");
		}

		/// <summary>
		/// Errors from Abort are ignored, and the field is cleared whether or not the abort
		/// succeeds.
		/// </summary>
		private void KNSetupForm_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			try
			{
				if (this.infoloadthrd!=null) {this.infoloadthrd.Abort();}

			}
			catch{}
			finally
			{
				this.infoloadthrd=null;
			}
		}

		/// <summary>
		/// Only the sliders move; nothing reaches storage until Apply.
		/// </summary>
		private void connectionRestoreDefB_Click(object sender, System.EventArgs e)
		{
			this.delayFactorTB.Value = 3;
			this.delayFreqFactorTB.Value = 12;
			this.connectionTimeOutTB.Value = 15;
			this.maxThreadsTB.Value = 3;

		}

		private void linkLabel4_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			System.Diagnostics.Process.Start(new UtilStore().GetDefaultBrowserPath(),"http://www.vendor-help.example/help/apisignup.htm#yahoo");
		}

		private void linkLabel3_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			System.Diagnostics.Process.Start(new UtilStore().GetDefaultBrowserPath(),"http://www.vendor-help.example/help/apisignup.htm#msn");
		}

		private void regAdwordsB_Click(object sender, System.EventArgs e)
		{
			System.Diagnostics.Process.Start(new UtilStore().GetDefaultBrowserPath(),"https://adwords.google.com/select/starter/signup/ForkAuth");
		
		}

		private void testAdwAcntB_Click(object sender, System.EventArgs e)
		{
			// A new shared cookie container makes the login start without earlier session cookies;
			// the field is static, so every UtilStore download shares it.
			UtilStore._cookies = new System.Net.CookieContainer();
			UtilStore knutil = new UtilStore();

			string downurl="https://www.google.com/accounts/ServiceLoginAuth";
			string downstr="";

			// Login and password are URL-encoded into the POST body along with the fixed form
			// fields.
			downstr = UtilStore.Download_POST_URL(downurl, "ltmpl=login&continue=https://adwords.google.com/select/gaiaauth&"
				+"followup=https://adwords.google.com/select/gaiaauth&service=adwords&nui=3&fpui=1"
				+"&ifr=true&rm=hide&hl=en-US&alwf=true&GA3T=VuDpewpyaAM&Email="
				+System.Web.HttpUtility.UrlEncode(adw_loginT.Text)+"&Passwd="
				+System.Web.HttpUtility.UrlEncode(adw_pwdT.Text)+"&null=Sign In", mainform, true);

			// The first href attribute value in the login response becomes the URL of the next
			// page to fetch.
			downstr = knutil.GetBetween(downstr, "href=\"", "\"");

			downstr = UtilStore.Download_HTTPS_URL(downstr, mainform, true);
		
			// Success is judged only by the text "Campaign Summary" appearing in that page.
			if (downstr.IndexOf("Campaign Summary")>=0)
			{
				MessageBox.Show(this, "AdWords Account info is correct."
					,Storages.KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information);
				this.adw_test = true;
			}
			else
			{
				MessageBox.Show(this, "AdWords Account info is not correct, pleace enter correct account info."
					,Storages.KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information);
				// Cookies are dropped again on failure, so the failed session is not carried into
				// later requests.
				UtilStore._cookies = new System.Net.CookieContainer();
				this.adw_test = false;
			}

}

	}
}
