/*
 * Shows a search-interest or site-traffic graph in an embedded browser for the keyword or site the
 * main form passes in. The constructor fills the text box and range list to match the main form's
 * context-menu type, then runs showB_Click at once if there is text. In keyword mode the trends
 * page is downloaded, cut down to its graph, saved to a temporary .htm file and opened from disk.
 * In site mode the browser loads the traffic graph URL directly. The browser is resized with the
 * form, and the page can be printed or help opened.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Web;
using System.Text.RegularExpressions;
using System.IO;
using MassiveKeywordListBuilder.Util;
using MassiveKeywordListBuilder.Storages;

namespace MassiveKeywordListBuilder
{
	public class KNTrafficTrend : System.Windows.Forms.Form
	{
		private AxSHDocVw.AxWebBrowser trendBROW;
		private System.Windows.Forms.Label label1;
		public System.Windows.Forms.TextBox keywT;
		public System.Windows.Forms.Button showB;
		private System.Windows.Forms.Button printB;
        private System.Windows.Forms.ComboBox termC;
        private System.Windows.Forms.PictureBox pictureBox8;

		private System.ComponentModel.Container components = null;
		private KNMassiveKWList mainform=null;

		public KNTrafficTrend(KNMassiveKWList parentform)
		{
			InitializeComponent();

			mainform  = parentform;
			// The text comes from the main form's context menu, so it decides whether the
			// constructor shows a graph on opening.
			keywT.Text=mainform.contentMenuStr.Trim();

			if (mainform.contentMenuType==KNMassiveKWList.CMENU_WORD)
			{
				label1.Text="Keyword(s):";
				termC.Items.Clear();
				termC.Items.Add("2006 year");
				termC.Items.Add("2005 year");
				termC.Items.Add("2004 year");
				termC.Items.Add("All years");
				termC.SelectedIndex=0;
			}
			else{
				label1.Text="Site:";
				termC.Items.Clear();
				termC.Items.Add("3 months");
				termC.Items.Add("6 months");
				termC.Items.Add("1 year");
				termC.Items.Add("2 years");
				termC.Items.Add("Max");
				// Index 1 makes six months the default range in site mode.
				termC.SelectedIndex=1;
			}

			trendBROW.Width=this.Width-4;
			// The browser keeps 4 pixels of width and 64 of height for the controls and border.
			// For example, a form of 800 by 450 gives a browser of 796 by 386.
			trendBROW.Height=this.Height-64;

			// The handler uses neither argument, so passing nulls is enough to show the graph as
			// soon as the form opens.
			if (keywT.Text!=""){showB_Click(null,null);}
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null ) components.Dispose();
			}
			base.Dispose( disposing );
		}
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(KNTrafficTrend));
			this.trendBROW = new AxSHDocVw.AxWebBrowser();
			this.label1 = new System.Windows.Forms.Label();
			this.keywT = new System.Windows.Forms.TextBox();
			this.showB = new System.Windows.Forms.Button();
			this.printB = new System.Windows.Forms.Button();
			this.termC = new System.Windows.Forms.ComboBox();
			this.pictureBox8 = new System.Windows.Forms.PictureBox();

			((System.ComponentModel.ISupportInitialize)(this.trendBROW)).BeginInit();
			this.SuspendLayout();
			this.trendBROW.Enabled = true;
			this.trendBROW.Location = new System.Drawing.Point(2, 40);
			this.trendBROW.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("trendBROW.OcxState")));
			this.trendBROW.Size = new System.Drawing.Size(799, 384);
			this.trendBROW.TabIndex = 1;
			this.label1.Location = new System.Drawing.Point(8, 8);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(100, 16);
			this.label1.TabIndex = 2;
			this.label1.Text = "Keyword/Site";
			this.keywT.Location = new System.Drawing.Point(88, 3);
			this.keywT.Name = "keywT";
			this.keywT.Size = new System.Drawing.Size(232, 20);
			this.keywT.TabIndex = 3;
			this.keywT.Text = "";
			this.showB.Location = new System.Drawing.Point(424, 1);
			this.showB.Name = "showB";
			this.showB.TabIndex = 4;
			this.showB.Text = "Show";
			this.showB.Click += new System.EventHandler(this.showB_Click);
			this.printB.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.printB.Image = ((System.Drawing.Image)(resources.GetObject("printB.Image")));
			this.printB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.printB.Location = new System.Drawing.Point(748, 0);
			this.printB.Name = "printB";
			this.printB.Size = new System.Drawing.Size(32, 32);
			this.printB.TabIndex = 51;
			this.printB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.printB.Click += new System.EventHandler(this.printB_Click);
			this.termC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.termC.Items.AddRange(new object[] {
																 "3 months",
																 "6 months",
																 "1 year",
																 "2 years",
																 "Max"});
			this.termC.Location = new System.Drawing.Point(328, 3);
			this.termC.Name = "termC";
			this.termC.Size = new System.Drawing.Size(88, 21);
			this.termC.TabIndex = 53;
      this.pictureBox8.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.pictureBox8.Cursor = System.Windows.Forms.Cursors.Hand;
      this.pictureBox8.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox8.Image")));
      this.pictureBox8.Location = new System.Drawing.Point(720, 4);
      this.pictureBox8.Name = "pictureBox8";
      this.pictureBox8.Size = new System.Drawing.Size(24, 24);
      this.pictureBox8.TabIndex = 57;
      this.pictureBox8.TabStop = false;
      this.pictureBox8.Click += new System.EventHandler(this.pictureBox8_Click);
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(782, 415);
      this.Controls.Add(this.pictureBox8);
			this.Controls.Add(this.termC);
			this.Controls.Add(this.printB);
			this.Controls.Add(this.showB);
			this.Controls.Add(this.keywT);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.trendBROW);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "KNTrafficTrend";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Traffic Trend";
			this.Resize += new System.EventHandler(this.KNTrafficTrend_Resize);
			((System.ComponentModel.ISupportInitialize)(this.trendBROW)).EndInit();
			this.ResumeLayout(false);

		}

		private void showB_Click(object sender, System.EventArgs e)
		{
			if (mainform.contentMenuType==KNMassiveKWList.CMENU_WORD)			//	keyword
			{
				string term="";
				if (termC.SelectedIndex==0){term="&date=2006";}
				if (termC.SelectedIndex==1){term="&date=2005";}
				if (termC.SelectedIndex==2){term="&date=2004";}
				if (termC.SelectedIndex==3){term="";}

				// The list order set in the constructor maps each index to a date parameter. Index
				// 3, "All years", adds none.
				string fdata = UtilStore.DownloadURL("http://www.google.com/trends?q=" + HttpUtility.UrlEncode(keywT.Text.Trim())+term,mainform,true);

				/***********************
				 Generate + create file  
				************************/
				string str="";
				string strHtml=fdata;
				UtilStore util=new UtilStore();

				// Only a page that has the legend block is reduced to the graph. Any other page is
				// cut down to its "Your terms" message.
				if(strHtml.IndexOf("<div id=legend>")>0)
				{
					strHtml=util.DeleteBetween(strHtml,"<table width=100% cellpadding=0 cellspacing=0 >","</script>");
					strHtml=util.DeleteBetween(strHtml,"<input type='submit'","</select></td>");
					strHtml=util.DeleteBetween(strHtml,"</tr>","</table>");
                                        strHtml=util.DeleteBetween(strHtml,"<font size=-1 color=#676767>Google","</html>");
					
					if(strHtml.Length>20)
					{
						// These are the closing tags that the last DeleteBetween call removes
						// along with the footer.
						strHtml=strHtml+"</body></html>";

						System.Text.RegularExpressions.Regex reg=new Regex("<a href=\\'http[^>]+");
						strHtml=reg.Replace(strHtml,"<font");
						// The page is opened from a local file, so site-relative links are made
						// absolute.
						strHtml=strHtml.Replace("\'/trends","'http://www.google.com/trends");

					}
				}
				else
				{
					strHtml=util.GetBetween(fdata, "<p>Your terms","<br><br>");
				}
				
				// The name of the temporary file gets .htm added so that the browser renders it as
				// HTML.
				str=Path.GetTempFileName()+".htm";
				util.SaveToFile(str,strHtml);

                            object strURL = str;
                            object Flags = 0;
                            object TargetFrameName = "";
                            // The COM method takes every argument by reference, so each value is
                            // boxed into an object local first.
                            trendBROW.Navigate2(ref strURL, ref Flags, ref Flags, ref TargetFrameName, ref TargetFrameName);
			}
			else					//	site
			{
				string term="";
				if (termC.SelectedIndex==0){term="&r=3m";}	
				if (termC.SelectedIndex==1){term="&r=6m";}	
				if (termC.SelectedIndex==2){term="&r=1y";}	
				if (termC.SelectedIndex==3){term="&r=2y";}	
				if (termC.SelectedIndex==4){term="&r=max";}	

                            // The graph is requested at 580 by 260 and loaded straight from the
                            // web.
                            object strURL = "http://traffic.alexa.com/graph?w="+580+"&h="+260+term+"&u="+HttpUtility.UrlEncode(keywT.Text.Trim());
                            object Flags = 0;
                            object TargetFrameName = "";
                            trendBROW.Navigate2(ref strURL, ref Flags, ref Flags, ref TargetFrameName, ref TargetFrameName);
			}
		}

		private void printB_Click(object sender, System.EventArgs e)
		{
				// If no document is loaded yet, the cast gives null and the print call throws.
				// That exception is swallowed.
				try
				{
					MSHTML.IHTMLDocument2 doc=(MSHTML.IHTMLDocument2)trendBROW.Document;
					doc.execCommand("Print",true, 0);
				}
				catch {}
		}

	  private void pictureBox8_Click(object sender, System.EventArgs e)
	  {
      UtilStore util = new UtilStore();
      // The anchor comes from the label. "Keyword(s):" becomes "keywords" and "Site:" becomes
      // "site".
      string str="http://www.help.example/knf/help.htm#traffictrendtool" + label1.Text.Replace(":","").Replace(" ","").Replace("(s)","s").ToLower() ;
      System.Diagnostics.Process.Start(util.GetDefaultBrowserPath(), str);

	  }

    private void KNTrafficTrend_Resize(object sender, System.EventArgs e)
    {
        trendBROW.Width=this.Width-4;
        trendBROW.Height=this.Height-64;
    }


  
	}
}
