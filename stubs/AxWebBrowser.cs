// Stand-in for Internet Explorer's ActiveX browser control (AxSHDocVw.AxWebBrowser), which cannot be
// had here: it fetches each page with a plain WebClient (so http_proxy / https_proxy apply) and shows
// the page's text instead of rendering it. Only the members the program uses are here.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

namespace AxSHDocVw {

	public class DWebBrowserEvents2_NavigateErrorEvent {
		public object pDisp;
		public object uRL;
		public object frame;
		public object statusCode;
		public bool cancel;

		public DWebBrowserEvents2_NavigateErrorEvent(object pDisp, object uRL, object frame, object statusCode, bool cancel) {
			this.pDisp = pDisp;
			this.uRL = uRL;
			this.frame = frame;
			this.statusCode = statusCode;
			this.cancel = cancel;
		}
	}

	public delegate void DWebBrowserEvents2_NavigateErrorEventHandler(object sender, DWebBrowserEvents2_NavigateErrorEvent e);

	public class AxWebBrowser : Control, ISupportInitialize {
		public event DWebBrowserEvents2_NavigateErrorEventHandler NavigateError;
		public event EventHandler DownloadBegin;
		public event EventHandler DownloadComplete;

		private TextBox textT = new TextBox();
		private PictureBox pictureP = new PictureBox();
		private ArrayList history = new ArrayList();
		private int historyIndex = -1;
		// Each navigation takes a new number; a fetch that finishes after a newer one (or Stop) is dropped.
		private int navigation = 0;
		private object document = null;
		private string locationURL = "";

		public AxWebBrowser() {
			textT.Multiline = true;
			textT.ReadOnly = true;
			textT.ScrollBars = ScrollBars.Both;
			textT.Dock = DockStyle.Fill;
			pictureP.Dock = DockStyle.Fill;
			pictureP.Visible = false;
			Controls.Add(textT);
			Controls.Add(pictureP);
		}

		private AxHost.State ocxState = null;

		public AxHost.State OcxState { get { return ocxState; } set { ocxState = value; } }

		public object Document { get { return document; } }

		public string LocationURL { get { return locationURL; } }

		public void BeginInit() { }

		public void EndInit() { }

		public void Navigate2(ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers) {
			string url = URL.ToString();
			while(history.Count > historyIndex + 1) { history.RemoveAt(history.Count - 1); }
			history.Add(url);
			historyIndex = history.Count - 1;
			Load(url);
		}

		public void Stop() {
			Interlocked.Increment(ref navigation);
		}

		public void GoBack() {
			if(historyIndex <= 0) { throw new InvalidOperationException("No earlier page."); }
			historyIndex--;
			Load((string)history[historyIndex]);
		}

		public void GoForward() {
			if(historyIndex + 1 >= history.Count) { throw new InvalidOperationException("No later page."); }
			historyIndex++;
			Load((string)history[historyIndex]);
		}

		public void Refresh2(ref object Level) {
			if(historyIndex >= 0) { Load((string)history[historyIndex]); }
		}

		private void Load(string url) {
			int mine = Interlocked.Increment(ref navigation);
			OnUI(delegate {
				if(DownloadBegin != null) { DownloadBegin(this, EventArgs.Empty); }
			});
			Thread t = new Thread(delegate() {
				string page = null;
				System.Drawing.Image picture = null;
				object status = 200;
				try {
					WebClient client = new WebClient();
					client.Headers.Add("User-Agent", "Mozilla/5.0 (compatible; MSIE 6.0; Windows NT 5.1)");
					byte[] data = client.DownloadData(url);
					string type = client.ResponseHeaders == null ? null : client.ResponseHeaders["Content-Type"];
					// A picture (such as a graph) is shown as it is; anything else as the text of a page.
					if(type != null && type.StartsWith("image/")) {
						picture = System.Drawing.Image.FromStream(new System.IO.MemoryStream(data));
						page = "<html><body><img src=\"" + url + "\"></body></html>";
					} else {
						page = client.Encoding.GetString(data);
					}
				} catch(WebException ex) {
					if(ex.Response is HttpWebResponse) { status = (int)((HttpWebResponse)ex.Response).StatusCode; } else { status = (int)ex.Status; }
				} catch(Exception ex) {
					status = ex.Message;
				}
				if(mine != navigation) { return; }
				OnUI(delegate {
					if(mine != navigation) { return; }
					locationURL = url;
					if(page == null) {
						document = null;
						textT.Text = "The page " + url + " could not be loaded.";
						if(NavigateError != null) { NavigateError(this, new DWebBrowserEvents2_NavigateErrorEvent(this, url, "", status, false)); }
					} else {
						document = new HTMLDocument(page, picture);
						textT.Text = PageText(page);
					}
					pictureP.Image = picture;
					pictureP.Visible = picture != null;
					textT.Visible = picture == null;
					if(DownloadComplete != null) { DownloadComplete(this, EventArgs.Empty); }
				});
			});
			t.IsBackground = true;
			t.Start();
		}

		// What is to run on the control's thread, in the order it came (DownloadBegin before the page it
		// begins), kept until the control has a window: a page fetched that fast would otherwise be shown
		// from the fetching thread.
		private ArrayList pending = new ArrayList();
		private bool created = false;

		protected override void OnHandleCreated(EventArgs e) {
			base.OnHandleCreated(e);
			lock(pending) { created = true; }
			BeginInvoke(new MethodInvoker(RunPending));
		}

		private void OnUI(MethodInvoker m) {
			lock(pending) {
				pending.Add(m);
				if(!created) { return; }
			}
			if(!IsHandleCreated) { return; }
			if(InvokeRequired) { BeginInvoke(new MethodInvoker(RunPending)); } else { RunPending(); }
		}

		private void RunPending() {
			MethodInvoker[] waiting;
			lock(pending) {
				waiting = (MethodInvoker[])pending.ToArray(typeof(MethodInvoker));
				pending.Clear();
			}
			foreach(MethodInvoker m in waiting) { m(); }
		}

		/// <summary>
		/// The text a reader sees: scripts, styles and tags removed, entities decoded, blank runs joined.
		/// </summary>
		public static string PageText(string page) {
			string text = Regex.Replace(page, @"<(script|style)[^>]*>.*?</\1\s*>", " ", RegexOptions.IgnoreCase | RegexOptions.Singleline);
			text = Regex.Replace(text, @"<(br|p|div|tr|li|h\d|table)\b[^>]*>", "\r\n", RegexOptions.IgnoreCase);
			text = Regex.Replace(text, "<[^>]*>", " ");
			text = System.Web.HttpUtility.HtmlDecode(text);
			text = Regex.Replace(text, @"[ \t]+", " ");
			text = Regex.Replace(text, @"(\s*\r?\n\s*)+", "\r\n");
			return text.Trim();
		}
	}

	/// <summary>
	/// The loaded page as the HTML library's document: body.innerHTML is the page's body (or the whole page).
	/// </summary>
	public class HTMLDocument : MSHTML.IHTMLDocument2 {
		private HTMLBody bodyElement;
		private string page;
		private System.Drawing.Image picture;

		public HTMLDocument(string page, System.Drawing.Image picture) {
			this.page = page;
			this.picture = picture;
			Match m = Regex.Match(page, @"<body[^>]*>(.*?)(</body>|$)", RegexOptions.IgnoreCase | RegexOptions.Singleline);
			bodyElement = new HTMLBody(m.Success ? m.Groups[1].Value : page);
		}

		public MSHTML.IHTMLElement body { get { return bodyElement; } }

		/// <summary>
		/// "Print" prints the page's picture, or its text wrapped at the margins, after the print dialog when showUI
		/// is set; other commands are not known.
		/// </summary>
		public bool execCommand(string cmdID, bool showUI, object value) {
			if(cmdID != "Print") { return false; }
			string[] lines = AxWebBrowser.PageText(page).Split('\n');
			int next = 0;
			PrintDocument pd = new PrintDocument();
			pd.PrintPage += delegate(object sender, PrintPageEventArgs e) {
				// Laid out in points, the unit the graphics is set to (Mono's print graphics draws text in points
				// whatever its unit); the margins are in hundredths of an inch.
				e.Graphics.PageUnit = GraphicsUnit.Point;
				RectangleF margins = new RectangleF(e.MarginBounds.X * 0.72f, e.MarginBounds.Y * 0.72f, e.MarginBounds.Width * 0.72f, e.MarginBounds.Height * 0.72f);
				if(picture != null) {
					// The picture at its size, or shrunk to the margins.
					SizeF size = new SizeF(picture.Width * 72f / picture.HorizontalResolution, picture.Height * 72f / picture.VerticalResolution);
					float scale = Math.Min(1f, Math.Min(margins.Width / size.Width, margins.Height / size.Height));
					e.Graphics.DrawImage(picture, margins.Left, margins.Top, size.Width * scale, size.Height * scale);
					return;
				}
				Font font = new Font(FontFamily.GenericSansSerif, 10);
				float height = font.GetHeight(e.Graphics);
				StringFormat oneLine = new StringFormat();
				oneLine.FormatFlags = StringFormatFlags.LineLimit;
				float y = margins.Top;
				while(next < lines.Length && y + height <= margins.Bottom) {
					// What fits on a line is printed, the rest of a longer one goes on the next line.
					string line = lines[next].TrimEnd('\r');
					int fitted, filled;
					e.Graphics.MeasureString(line, font, new SizeF(margins.Width, height * 1.5f), oneLine, out fitted, out filled);
					fitted = Math.Min(line.Length, Math.Max(1, fitted));
					e.Graphics.DrawString(line.Substring(0, fitted), font, Brushes.Black, margins.Left, y);
					lines[next] = line.Substring(fitted).TrimStart();
					if(lines[next].Length == 0) { next++; }
					y += height;
				}
				e.HasMorePages = next < lines.Length;
			};
			if(showUI) {
				PrintDialog dlg = new PrintDialog();
				dlg.Document = pd;
				if(dlg.ShowDialog() != DialogResult.OK) { return false; }
			}
			pd.Print();
			return true;
		}
	}

	public class HTMLBody : MSHTML.IHTMLElement {
		private string html;

		public HTMLBody(string html) {
			this.html = html;
		}

		public string innerHTML { get { return html; } set { html = value; } }
	}
}
