using System;
using System.IO;
using System.Net;
using System.Text;
using System.Collections;
using System.Text.RegularExpressions;
using System.Threading;
using MassiveKeywordListBuilder.Storages;

namespace MassiveKeywordListBuilder.Util {

	/// <summary>
	/// Downloads and string helpers shared by the calculators and forms; the file and path helpers
	/// come from KNSerializator.
	/// </summary>
	public class UtilStore : KNSerializator {

		/// <summary>
		/// One cookie container for every request, so a login stays in force for later downloads.
		/// </summary>
		public static CookieContainer _cookies = new CookieContainer();

		/// <summary>
		/// Requests of the running build or statistics run, for Setup's connection delay; -1 outside a run.
		/// </summary>
		public static int requests = -1;

		/// <summary>
		/// Counts the runs started, so a request that waited into a later run is known.
		/// </summary>
		public static int runs = 0;

		public UtilStore() {
		}

		public static string DownloadURL(string url, KNMassiveKWList mainform, bool usecookies) {
			return Download(url, null, mainform, usecookies);
		}

		public static string Download_HTTPS_URL(string url, KNMassiveKWList mainform, bool usecookies) {
			ServicePointManager.CertificatePolicy = new MyCertificateValidation();
			return Download(url, null, mainform, usecookies);
		}

		public static string Download_POST_URL(string url, string postdata, KNMassiveKWList mainform, bool usecookies) {
			ServicePointManager.CertificatePolicy = new MyCertificateValidation();
			return Download(url, postdata, mainform, usecookies);
		}

		/// <summary>
		/// The setup's proxy is used only when proxyUse is set, otherwise the system proxy; any
		/// failure is logged and gives "".
		/// </summary>
		private static HttpWebRequest CreateRequest(string url, KNMassiveKWList mainform, bool usecookies) {
			HttpWebRequest myRequest = (HttpWebRequest)WebRequest.Create(url);
			if(mainform != null) {
				if(mainform.setupstorage.proxyUse)
					myRequest.Proxy = new WebProxy(mainform.setupstorage.proxyServer, Convert.ToInt32(mainform.setupstorage.proxyPort));
				myRequest.Timeout = mainform.setupstorage.connectionTimeout;
			}
			if(usecookies)
				myRequest.CookieContainer = _cookies;
			myRequest.AllowAutoRedirect = true;
			myRequest.UserAgent = "Mozilla/5.0 (Windows; U; Windows NT 5.1; en-US; rv:1.8.0.6) Gecko/20060728 Firefox/1.5.0.6";
			myRequest.Accept = "text/xml,application/xml,application/xhtml+xml,text/html;q=0.9,text/plain;q=0.8,image/png,*/*;q=0.5";
			myRequest.AutomaticDecompression = DecompressionMethods.GZip | DecompressionMethods.Deflate;
			return myRequest;
		}

		private static string Download(string url, string postdata, KNMassiveKWList mainform, bool usecookies) {
			// Setup's connection delay: after every delayFreqFactorTB requests of a run the next one waits
			// delayFactorTB ms, and the run's other requests wait behind it. A request whose run ended, or
			// gave way to a new run, while it waited is not made.
			int run = runs;
			if(mainform != null && requests >= 0)
				lock(typeof(UtilStore)) {
					if(requests > 0 && requests % mainform.setupstorage.delayFreqFactorTB == 0)
						Thread.Sleep(mainform.setupstorage.delayFactorTB);
					if(requests < 0 || run != runs)
						return "";
					requests++;
				}
			HttpWebRequest myRequest = null;
			HttpWebResponse myResponse = null;
			try {
				myRequest = CreateRequest(url, mainform, usecookies);
				if(postdata != null) {
					byte[] data = Encoding.ASCII.GetBytes(postdata);
					myRequest.Method = "POST";
					myRequest.ContentType = "application/x-www-form-urlencoded";
					myRequest.ContentLength = data.Length;
					Stream rs = myRequest.GetRequestStream();
					rs.Write(data, 0, data.Length);
					rs.Close();
				}
				myResponse = (HttpWebResponse)myRequest.GetResponse();

				Encoding enc = Encoding.Default;
				try {
					if(myResponse.CharacterSet != null && myResponse.CharacterSet != "")
						enc = Encoding.GetEncoding(myResponse.CharacterSet);
				} catch {}
				StreamReader sr = new StreamReader(myResponse.GetResponseStream(), enc);
				string content = sr.ReadToEnd();
				sr.Close();
				return content;
			} catch(Exception e) {
				// A failed request is ended, also one whose thread Stop aborts (Mono reports that as a
				// WebException), so it does not keep its connection from the next requests to the host.
				if(myRequest != null)
					myRequest.Abort();
				Logger.Log(e, " URL=" + url.Split('?')[0], "250fkdjgnfd8fgh");
				return "";
			} finally {
				if(myResponse != null)
					myResponse.Close();
			}
		}

		public void DownloadHTTPSImageToFile(string url, string filename) {
			ServicePointManager.CertificatePolicy = new MyCertificateValidation();
			HttpWebResponse myResponse = (HttpWebResponse)CreateRequest(url, null, true).GetResponse();
			try {
				Stream rs = myResponse.GetResponseStream();
				FileStream fs = File.Create(filename);
				byte[] buffer = new byte[4096];
				int block;
				while((block = rs.Read(buffer, 0, buffer.Length)) > 0) {
					fs.Write(buffer, 0, block);
				}
				fs.Close();
			} finally {
				myResponse.Close();
			}
		}

		/// <summary>
		/// Text between the first start and the next end after it, without both; "" when either is
		/// missing.
		/// </summary>
		public string GetBetween(string str, string start, string end) {
			int p1 = str.IndexOf(start);
			if(p1 < 0) { return ""; }
			p1 += start.Length;
			int p2 = str.IndexOf(end, p1);
			if(p2 < 0) { return ""; }
			return str.Substring(p1, p2 - p1);
		}

		/// <summary>
		/// Removes the first start..end block, both included; the text is unchanged when either is
		/// missing.
		/// </summary>
		public string DeleteBetween(string str, string start, string end) {
			int p1 = str.IndexOf(start);
			if(p1 < 0) { return str; }
			int p2 = str.IndexOf(end, p1 + start.Length);
			if(p2 < 0) { return str; }
			return str.Remove(p1, p2 + end.Length - p1);
		}

		public string DeleteAllBetween(string str, string start, string end) {
			string prev;
			do {
				prev = str;
				str = DeleteBetween(str, start, end);
			} while(str != prev);
			return str;
		}

		/// <summary>
		/// The program registered for http links; where none is registered, the desktop's opener.
		/// </summary>
		public string GetDefaultBrowserPath() {
			string path = "";
			try {
				Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("http\\shell\\open\\command");
				if(key != null) {
					path = key.GetValue("").ToString();
					if(path.StartsWith("\""))
						path = path.Substring(1, path.IndexOf("\"", 1) - 1);
					else if(path.ToLower().IndexOf(".exe") > 0)
						path = path.Substring(0, path.ToLower().IndexOf(".exe") + 4);
				}
			} catch(Exception e) {
				Logger.Log(e, "251cnvbfjdg7fg");
			}
			if(path == "")
				path = Environment.OSVersion.Platform == PlatformID.Unix ? "xdg-open" : "iexplore.exe";
			return path;
		}

		/// <summary>
		/// Splits a URL into "scheme", "host" and "path"; "host" is "" when the text has none.
		/// </summary>
		public Hashtable ParseURL(string url) {
			Hashtable res = new Hashtable();
			string scheme = "";
			string rest = url.Trim();
			int p = rest.IndexOf("://");
			if(p >= 0) {
				scheme = rest.Substring(0, p);
				rest = rest.Substring(p + 3);
			}
			string host = rest;
			string path = "";
			p = host.IndexOfAny("/?#".ToCharArray());
			if(p >= 0) {
				path = host.Substring(p);
				host = host.Substring(0, p);
			}
			if(host.IndexOf(":") >= 0) { host = host.Substring(0, host.IndexOf(":")); }
			if(host.IndexOf(".") < 0 || host.IndexOf(" ") >= 0) { host = ""; }
			res["scheme"] = scheme;
			res["host"] = host.ToLower();
			res["path"] = path;
			return res;
		}

		public string[] SplitByString(string str, string separator) {
			return str.Split(new string[] { separator }, StringSplitOptions.None);
		}

		/// <summary>
		/// Number of non-overlapping occurrences of sub in text.
		/// </summary>
		public int StrCount(string text, string sub) {
			if(sub == "") { return 0; }
			int count = 0;
			int p = text.IndexOf(sub);
			while(p >= 0) {
				count++;
				p = text.IndexOf(sub, p + sub.Length);
			}
			return count;
		}

		public string StripTags(string str) {
			return Regex.Replace(str, "<[^>]*>", "");
		}

		/// <summary>
		/// The form a keyword is compared in: lower case, each run of non-word characters one
		/// space, trimmed; a dot inside a word stays, so a host name stays a host name.
		/// </summary>
		public string clear_keyword(string keyword) {
			return Regex.Replace(keyword.ToLower(), @"([^\w.]|(?<!\w)\.|\.(?!\w))+", " ").Trim();
		}

		public string implode(string separator, ArrayList list) {
			StringBuilder sb = new StringBuilder();
			for(int i = 0; i < list.Count; i++) {
				if(i > 0) { sb.Append(separator); }
				sb.Append(list[i].ToString());
			}
			return sb.ToString();
		}
	}
}
