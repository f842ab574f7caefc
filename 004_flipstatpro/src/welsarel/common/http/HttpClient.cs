/*
 * A get builds a request that uses the shared cookie container and records it in _request under
 * the lock. abort, which can be called from another thread, aborts that request, and get clears
 * the record when it finishes.
 */
using System;
using System.Collections.Specialized;
using System.IO;
using System.Net;
using System.Text;

namespace welsarel.common.http
{
    /// <summary>
    /// Fetches pages as text with HttpWebRequest, so the system proxy applies. Cookies are kept
    /// between requests, and abort ends the request in progress.
    /// </summary>
    public class HttpClient
    {
        /// <summary>
        /// Cookies set by one response go out with every later request, which keeps a login session
        /// alive.
        /// </summary>
        private CookieContainer _cookies = new CookieContainer();
        private HttpWebRequest _request = null;
        private object _lock = new object();

        public string get(string url)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
            request.CookieContainer = _cookies;
            request.UserAgent = "Mozilla/5.0";
            request.AutomaticDecompression = DecompressionMethods.GZip | DecompressionMethods.Deflate;
            lock (_lock)
            {
                _request = request;
            }
            try
            {
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), encoding(response.CharacterSet)))
                {
                    return reader.ReadToEnd();
                }
            }
            finally
            {
                lock (_lock)
                {
                    // Clearing the record in finally means a later abort cannot reach a request
                    // that has already finished or failed.
                    _request = null;
                }
            }
        }

        /// <summary>
        /// Appends the query to the url, e.g. page=2 gives url?page=2.
        /// </summary>
        public string get(string url, NameValueCollection query)
        {
            StringBuilder buff = new StringBuilder(url);
            // With "list?cat=1" and page=2 the result is "list?cat=1&page=2"; keys and values are
            // escaped.
            char separator = url.Contains("?") ? '&' : '?';
            foreach (string key in query.AllKeys)
            {
                buff.Append(separator).Append(Uri.EscapeDataString(key)).Append('=').Append(Uri.EscapeDataString(query[key]));
                separator = '&';
            }
            return get(buff.ToString());
        }

        public void abort()
        {
            lock (_lock)
            {
                // When no request is in progress, this does nothing.
                if (_request != null)
                    _request.Abort();
            }
        }

        private static Encoding encoding(string charset)
        {
            try
            {
                // A missing charset gives UTF-8; a name the platform does not know throws
                // ArgumentException, which also falls back to UTF-8.
                return string.IsNullOrEmpty(charset) ? Encoding.UTF8 : Encoding.GetEncoding(charset);
            }
            catch (ArgumentException)
            {
                return Encoding.UTF8;
            }
        }
    }
}
