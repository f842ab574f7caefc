/*
 * Downloads a program update on a background thread while showing its progress, then lets the user
 * run it. The constructor builds the request URL from the main form's setup values and starts the
 * thread when the form is first shown. DoDownload writes the response to an .exe file in the
 * application folder. Every change to the form goes through Invoke. The Install button is enabled
 * only after a non-empty file is written, and it runs that file. Stop and closing the form both
 * abort the thread, and every close sets backresult to 2.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Net;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
using System.Diagnostics;
using MassiveKeywordListBuilder.Storages;
using System.Text;
using System.Web;
using MassiveKeywordListBuilder.Util;
namespace MassiveKeywordListBuilder
{
	public class KNUpdateDownloader : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button stopB;
		private System.Windows.Forms.Button installB;
		private System.Windows.Forms.ProgressBar prB;

		private System.ComponentModel.Container components = null;
		private KNMassiveKWList mainform=null;

		/// <summary>
		/// Holds the path of the downloaded file. DoDownload sets it, and installB_Click runs it
		/// once the button is enabled.
		/// </summary>
		private string pth="";
		private string url="";
		/// <summary>
		/// Set to 2 by the Closing handler whenever the form closes, and 0 until then.
		/// </summary>
		public int backresult=0;
		Thread thrd=null;

		public KNUpdateDownloader(KNMassiveKWList parentform)
		{
			InitializeComponent();
			mainform=parentform;
			
			// The query sends the version, license, disk number and program ID. The order
			// parameter is sent empty.
			url =mainform.serverinterface.mainURL +  "getupdate.php?RE_version="+
				HttpUtility.UrlEncode(mainform.setupstorage.VERSION) + 
				"&RE_license=" + HttpUtility.UrlEncode(mainform.setupstorage.reglicense) + 
				"&RE_order=" + HttpUtility.UrlEncode("") + 
				"&hdd=" + HttpUtility.UrlEncode(mainform.setupstorage.reghddnum) +
                 "&productID=mkl&programID="+mainform.setupstorage.programID;

			thrd= new Thread (new ThreadStart( DoDownload));	
			// As a background thread, it does not keep the process alive if the application exits
			// during a download.
			thrd.IsBackground=true;
			// The download starts once the window exists, as it shows its progress there.
			Shown+=delegate { thrd.Start(); };
		}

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
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(KNUpdateDownloader));
			this.label1 = new System.Windows.Forms.Label();
			this.prB = new System.Windows.Forms.ProgressBar();
			this.stopB = new System.Windows.Forms.Button();
			this.installB = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(8, 8);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(200, 23);
			this.label1.TabIndex = 0;
			this.label1.Text = "Geting Latest Update";
			// 
			// prB
			// 
			this.prB.Location = new System.Drawing.Point(8, 24);
			this.prB.Name = "prB";
			this.prB.Size = new System.Drawing.Size(384, 23);
			this.prB.TabIndex = 1;
			// 
			// stopB
			// 
			this.stopB.Location = new System.Drawing.Point(232, 56);
			this.stopB.Name = "stopB";
			this.stopB.TabIndex = 2;
			this.stopB.Text = "Stop";
			this.stopB.Click += new System.EventHandler(this.stopB_Click);
			// 
			// installB
			// 
			this.installB.Enabled = false;
			this.installB.Location = new System.Drawing.Point(320, 56);
			this.installB.Name = "installB";
			this.installB.TabIndex = 3;
			this.installB.Text = "Install";
			this.installB.Click += new System.EventHandler(this.installB_Click);
			// 
			// KNUpdateDownloader
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(400, 87);
			this.Controls.Add(this.installB);
			this.Controls.Add(this.stopB);
			this.Controls.Add(this.prB);
			this.Controls.Add(this.label1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.Name = "KNUpdateDownloader";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Geting Latest Update";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.KNUpdateDownloader_Closing);
			this.ResumeLayout(false);

		}
		#endregion

		private void installB_Click(object sender, System.EventArgs e)
		{
			Process.Start(pth);
			this.Close();
		}

		private void DoDownload()
		{
			Stream dataStream=null;
			FileStream fileStream=null;
			HttpWebResponse myResponse=null;
			try 
			{
				
				// Prepare web request...
				HttpWebRequest myRequest = (HttpWebRequest)HttpWebRequest.Create(url);
				// With no proxy configured, an empty proxy is used, so the request goes direct
				// instead of through the system proxy.
				if(mainform.setupstorage.proxyUse)
					myRequest.Proxy = new WebProxy(mainform.setupstorage.proxyServer, Convert.ToInt32(mainform.setupstorage.proxyPort));
				else
					myRequest.Proxy = GlobalProxySelection.GetEmptyWebProxy(); 

				myRequest.Timeout=mainform.setupstorage.connectionTimeout;
				myRequest.AllowAutoRedirect =true;
				myRequest.UserAgent = "Mozilla/5.0 (Windows; U; Windows NT 5.1; en-US; rv:1.8.0.6) Gecko/20060728 Firefox/1.5.0.6";
				myRequest.Accept = "text/xml,application/xml,application/xhtml+xml,text/html;q=0.9,text/plain;q=0.8,image/png,*/*;q=0.5";
				myRequest.Headers.Add("Accept-Encoding: gzip,deflate");
				myRequest.AutomaticDecompression = DecompressionMethods.GZip | DecompressionMethods.Deflate;
				myRequest.Headers.Add("Accept-Language: en-us,en;q=0.5");

				// Execute the request
				myResponse = (HttpWebResponse)myRequest.GetResponse();

				Encoding enc = Encoding.Default;
				if (myResponse.CharacterSet != "")
					enc = Encoding.GetEncoding(myResponse.CharacterSet);
				else
				{
					string contentType = myResponse.GetResponseHeader("Content-Type");
					try
					{
						if (contentType != null)
						{
							if (contentType.IndexOf("charset=") >= 0)
							{
								enc = Encoding.GetEncoding(contentType.Substring(contentType.IndexOf("charset=") + "charset=".Length));
							}
						}
					}
					catch{}
				}

				UtilStore util=new UtilStore();
				// The name holds only the day, month and year, so a second download on the same
				// day replaces the first file, which is deleted below.
				pth=util.GetApplicationPath()+ "/update_"+DateTime.Now.ToString("dd_MM_yyyy")+".exe";
				if(File.Exists( pth))
					File.Delete(pth);


				// get update from web.
				dataStream = myResponse.GetResponseStream();
				fileStream = System.IO.File.OpenWrite(pth);
				
				
				long size=myResponse.ContentLength;
				int block = 1024;
				int done = 0;
				byte[] buffer = new byte[1024];

				// The file is read to its end: a server may give no length (-1), and a compressed
				// answer's length is not that of the file.
				while(block>0) 
				{
					block = dataStream.Read(buffer, 0, buffer.Length);
					if (block<=0)
						break;
					fileStream.Write(buffer,0,block);
					done = done + block; 
					int pr=0;
					if (size>0)
						pr=Convert.ToInt32(Convert.ToDouble(done)*100/size);
					if (pr>100)
						pr=100;
					// The window is changed on its own thread.
					Invoke(new MethodInvoker(delegate() { prB.Value=pr; }));
				}
				Invoke(new MethodInvoker(delegate() {
				prB.Value=100;
				// An empty file counts as a failed download, so the form closes and Install is
				// never enabled.
				if(fileStream.Length>0)
				{
					installB.Enabled=true;
					MessageBox.Show("You are able to install updates now.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information);
				}
				else
				{
					MessageBox.Show("Sorry, can not upload update from server, try late.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
					this.Close();
				}

				stopB.Enabled=false;
				}));
			}
			catch (Exception ex)
			{
				// Stop and closing the window end this thread; that is not an error.
				if (!(ex is ThreadAbortException))
				{
				Invoke(new MethodInvoker(delegate() {
				MessageBox.Show("Error Message: "+ex.Message, KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
                // Only the part of the URL before the query is logged, so the license and disk
                // values stay out of the log.
                Logger.Log(ex," URL="+url.Split('?')[0],"117djgvnfdkgfd56");	
				this.Close();
				}));
				}
			}
			finally
			{
				// Runs on success, failure or abort, so the file is closed and a later download
				// can delete it.
				if (myResponse!=null)
					myResponse.Close();
				if (dataStream!=null)
					dataStream.Close();
				if (fileStream!=null)
					fileStream.Close();
			}
		}

		

		private void stopB_Click(object sender, System.EventArgs e)
		{
			thrd.Abort();
			// Clearing the field keeps the Closing handler from aborting the thread a second time
			// when Close runs below.
			thrd=null;
			stopB.Enabled=false;
			installB.Enabled=false;
			this.Close();
		}

		private void KNUpdateDownloader_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			if (thrd!=null)
			{
				// Aborting a thread that has already finished has no effect, so closing after a
				// complete download is harmless.
				thrd.Abort();
				thrd=null;
			}
			backresult=2;
		}
	}
}
