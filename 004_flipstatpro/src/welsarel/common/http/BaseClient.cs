using HtmlAgilityPack;

namespace welsarel.common.http
{
    /// <summary>
    /// Base of a site client: the HTTP client that fetches pages and the document they are parsed
    /// into.
    /// </summary>
    public abstract class BaseClient
    {
        protected HttpClient _client = new HttpClient();
        protected HtmlDocument _doc = new HtmlDocument();

        public abstract bool login(string user, string password);

        /// <summary>
        /// Ends a request in progress; the caller sees it fail.
        /// </summary>
        public virtual void stop()
        {
            _client.abort();
        }
    }
}
