/*
 * Scrapes website-sale listings from a listings site over HTTP and turns them into Listing
 * objects. searchProduct fetches one page of a category and first reads the JSON app state
 * embedded in a script tag into listings keyed by id. It then walks the HTML result rows, and each
 * row takes over the JSON listing with the same id. Listings from the JSON that no row claimed are
 * appended afterwards. parseProduct later fetches a listing's own page, and a linked due-diligence
 * page if there is one, to add traffic, earnings, link and rank figures. Every page is loaded into
 * the shared _doc, so each load replaces the previous one, and failures are logged rather than
 * thrown.
 */
using System;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using welsarel.common.http;
using HtmlAgilityPack;
using Newtonsoft.Json;
using flipstatpro.model.entity;
using NLog;
using Newtonsoft.Json.Linq;
using welsarel.utils;
using welsarel.delegation;

namespace flipstatpro.service {
  /// <summary>
  /// Relies on the inherited _client for HTTP gets and the inherited _doc for HTML parsing; login
  /// is overridden but always reports failure.
  /// </summary>
  public class FlippaService : BaseClient {
    private static Logger logger = TLogger.getLogger("FlippaService");

    /// <summary>
    /// Prefix added to any scraped href that does not already start with "http", turning relative
    /// paths such as "/users/x" into absolute URLs.
    /// </summary>
    public const string URL_BASE = "https://flippa.com";
    /// <summary>
    /// Indexed directly by categoryId in searchProduct, so valid ids are 0 to 4; any other id
    /// throws inside that method's try and yields an empty list.
    /// </summary>
    public static string[] CATEGORY_URLS = {
      "/websites/just-sold",
      "/websites/established-sites",
      "/websites/starter-sites",
      "/websites/most-active",
      "/websites/ending-soon"
    };
    public const string URL_SEARCH_BASE   = "https://flippa.com";
    public const string PATH_POST_SEARCH  = "/search";
    public const string PATH_REQUEST_PRICE   = "/AjaxPrice?sku=";
    public const string PATH_REQUEST_STOCK   = "/QueryStockStatus?sku=";

    static Regex sizeRegex = new Regex(@"/(\d+)x(\d+)/");

    /// <summary>
    /// Logger callback
    /// </summary>
    public LogMessageCallback LoggerCallback;

    /// <summary>
    /// Not implemented, always fails
    /// </summary>
    /// <param name="user"></param>
    /// <param name="password"></param>
    /// <returns></returns>
    public override bool login(string user, string password) { return false; }

    /// <summary>
    /// Parse product from detail page
    /// </summary>
    /// <param name="listing"></param>
    /// <returns></returns>
    public bool parseProduct(Listing listing) {
      // Becomes true once any of the main fields is found; the revenue-source flags and the two
      // uniqueness strings do not set it.
      bool result = false;

      try {
        // An empty response skips all parsing and returns false; exceptions from the request
        // itself are caught by the outer catch.
        String out_html = _client.get(listing.FlippaUrl);
        if (out_html.Length > 0) {
          _doc.LoadHtml(out_html);

          //1. Parse website url
          HtmlNode n_websiteURL = _doc.DocumentNode.SelectSingleNode("//a[contains(@class,'propertyIdentifierLink')]");
          // Each lookup tries one page layout and falls back to a second when the first finds
          // nothing, so either markup variant fills the same field.
          if(n_websiteURL == null) {
            n_websiteURL = _doc.DocumentNode.SelectSingleNode("//*[contains(@class,'propertyIdentifier--domain')]");
          }

          //2. Parse published date
          HtmlNode n_established_on = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'Site Established')]/following-sibling::td");

          //3. Seller
          HtmlNode n_seller = _doc.DocumentNode.SelectSingleNode("//*[contains(@class,'UserProfile-username')]//a[contains(@href,'/users/')]");

          //4. Parse PageView, UniqueVisitor
          HtmlNode n_pageview = _doc.DocumentNode.SelectSingleNode("//td[@headers='traffic-pageviews']");
          // The fallback finds the label div by its text and takes the value div that follows it
          // as a sibling.
          if(n_pageview == null) {
            n_pageview = _doc.DocumentNode.SelectSingleNode("//div[contains(@class,'Snapshot-label')][contains(.,'Page Views')]/following-sibling::div[contains(@class,'Snapshot-value')]");
          }

          HtmlNode n_unique_visitor = _doc.DocumentNode.SelectSingleNode("//td[@headers='traffic-uniques']");
          if(n_unique_visitor == null) {
            n_unique_visitor = _doc.DocumentNode.SelectSingleNode("//div[contains(@class,'Snapshot-label')][contains(.,'Unique Visits')]/following-sibling::div[contains(@class,'Snapshot-value')]");
          }

          //5. Parse Google LINK, Majestic LINK
          HtmlNode n_google_link = _doc.DocumentNode.SelectSingleNode("//td[@headers='stat-linkgoog']");
          if(n_google_link == null) {
            n_google_link = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'Links In Google')]/following-sibling::td");
          }

          HtmlNode n_majestic_link = _doc.DocumentNode.SelectSingleNode("//td[@headers='stat-linkmaj']");
          if(n_majestic_link == null) {
            n_majestic_link = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'MajesticSEO Inbound Links')]/following-sibling::td");
          }

          /*
           * Earning Information
           *
           * 6. Revenue, Profit
           * 7. Is Advertising Sales, is Content Sales, Affiliate Income
           */

          HtmlNode n_revenue = _doc.DocumentNode.SelectSingleNode("//td[@headers='details-revenue']");
          if(n_revenue == null) {
            n_revenue = _doc.DocumentNode.SelectSingleNode("//div[contains(@class,'Snapshot-label')][contains(.,'Gross Revenue')]/following-sibling::div[contains(@class,'Snapshot-value')]");
          }

          HtmlNode n_profit = _doc.DocumentNode.SelectSingleNode("//td[@headers='details-profit']");
          if(n_profit == null) {
            n_profit = _doc.DocumentNode.SelectSingleNode("//div[contains(@class,'Snapshot-label')][contains(.,'Net Profit')]/following-sibling::div[contains(@class,'Snapshot-value')]");
          }

          HtmlNode n_advertising = _doc.DocumentNode.SelectSingleNode("//td[@headers='details-revenue-source-0']");
          HtmlNode n_product = _doc.DocumentNode.SelectSingleNode("//td[@headers='details-revenue-source-1']");
          HtmlNode n_affiliate = _doc.DocumentNode.SelectSingleNode("//td[@headers='details-revenue-source-2']");

          //8. Parse Page Rank, Alexa Rank
          HtmlNode n_page_rank = _doc.DocumentNode.SelectSingleNode("//td[@headers='stat-pr']");
          if(n_page_rank == null) {
            n_page_rank = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'Pages In Google')]/following-sibling::td");
          }
          HtmlNode n_alexa_rank = _doc.DocumentNode.SelectSingleNode("//td[@headers='stat-alexa']");
          if(n_alexa_rank == null) {
            n_alexa_rank = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'Alexa Rank')]/following-sibling::td");
          }

          //9. Parse Semrush keywords
          HtmlNode n_semrush_keywords = _doc.DocumentNode.SelectSingleNode("//td[@headers='stat-semkey']");

          //10. Parse content unique%, design unique%
          HtmlNode n_content_unique = _doc.DocumentNode.SelectSingleNode("//h2[contains(.,'Site Uniqueness')]/following-sibling::ul[@class='briefdata']/li[1]");
          if(n_content_unique == null) {
            n_content_unique = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'Content Unique')]/following-sibling::td");
          }

          HtmlNode n_design_unique = _doc.DocumentNode.SelectSingleNode("//h2[contains(.,'Site Uniqueness')]/following-sibling::ul[@class='briefdata']/li[2]");
          if(n_design_unique == null) {
            n_design_unique = _doc.DocumentNode.SelectSingleNode("//table[contains(@class,'Table--siteInfo')]//tr//td[contains(.,'Design Unique')]/following-sibling::td");
          }

          //11. Parse semrush rank
          HtmlNode n_semrushURL = _doc.DocumentNode.SelectSingleNode("//a[contains(@class,'duediligence btn')]");

          // An exception thrown during conversion stops the remaining fields, but the values
          // already assigned stay on the listing and result keeps its current value.
          try {
            if(n_websiteURL != null) {
              if(n_websiteURL.Name.Equals("a")) {
                // An anchor gives its href; the fallback element has no link, so its visible text
                // is used as the URL instead.
                listing.WebsiteUrl = HtmlEntity.DeEntitize(n_websiteURL.Attributes["href"].Value);
              }
              else {
                listing.WebsiteUrl = HtmlEntity.DeEntitize(n_websiteURL.InnerText).Trim();
              }
              result = true;
            }

            if(n_established_on != null) {
              // The day is dropped: any day in a month maps to the first of that month at
              // midnight.
              DateTime _established_on = Convert.ToDateTime(HtmlEntity.DeEntitize(n_established_on.InnerText).Trim());
              listing.DateEstablished = Utils.timeStamp(new DateTime(_established_on.Year, _established_on.Month, 1, 0, 0, 0));
              result = true;
            }
            // The difference is divided by 86,400,000, the milliseconds in a day, to give whole
            // days; e.g. 172,800,000 gives 2, and a zero or negative difference gives 0. It is
            // computed only when both timestamps are positive.
            if (listing.DateEstablished > 0 && listing.DateSold > 0) {
              listing.DayOld = listing.DateSold -listing.DateEstablished;
              listing.DayOld = (listing.DayOld <= 0) ? 0 : (listing.DayOld / 86400000);
            }

            if (n_seller != null) {
              listing.Seller = HtmlEntity.DeEntitize(n_seller.InnerText).Trim();
              listing.SellerUrl = HtmlEntity.DeEntitize(n_seller.Attributes["href"].Value).Trim();
              // Relative profile links get URL_BASE prepended; absolute ones are kept as they are.
              listing.SellerUrl = (listing.SellerUrl.StartsWith("http")) ? listing.SellerUrl : URL_BASE + listing.SellerUrl;
              result = true;
            }

            if(n_pageview != null) {
              // Only digits survive, so "12,345 /mo" becomes 12345; text with no digits leaves
              // PageView unchanged but still sets result.
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_pageview.InnerText).Trim(), "[^\\d]", "");
              if(temp.Length > 0) {
                listing.PageView = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }
            if(n_unique_visitor != null) {
              // Same digit-only reduction as page views; a number above int range makes ToInt32
              // throw, which ends parsing of the later fields.
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_unique_visitor.InnerText).Trim(), "[^\\d]", "");
              if(temp.Length > 0) {
                listing.UniqueVisitor = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }

            if(n_google_link != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_google_link.InnerText).Trim(), "[^\\d]", "");
              if(temp.Length > 0) {
                listing.GoogleLink = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }
            if(n_majestic_link != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_majestic_link.InnerText).Trim(), "[^\\d]", "");
              if(temp.Length > 0) {
                listing.MajesticLink = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }
            if(n_revenue != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_revenue.InnerText).Trim(), "[^\\d\\.]", "");
              if(temp.Length > 0) {
                listing.Revenue = Convert.ToDouble(temp.Trim());
              }

              result = true;
            }
            if(n_profit != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_profit.InnerText).Trim(), "[^\\d\\.]", "");
              if(temp.Length > 0) {
                listing.Profit = Convert.ToDouble(temp.Trim());
              }
              result = true;
            }
            if(n_advertising != null) {
              // Only the exact text "Yes", in any case, gives true; any other text gives false,
              // and a missing cell leaves the flag as it was.
              listing.IsAdvertisingSales = HtmlEntity.DeEntitize(n_advertising.InnerText).Trim().Equals("Yes", StringComparison.OrdinalIgnoreCase);
            }
            if(n_product != null) {
              listing.IsProductSales = HtmlEntity.DeEntitize(n_product.InnerText).Trim().Equals("Yes", StringComparison.OrdinalIgnoreCase);
            }
            if(n_affiliate != null) {
              listing.IsAffiliateIncome = HtmlEntity.DeEntitize(n_affiliate.InnerText).Trim().Equals("Yes", StringComparison.OrdinalIgnoreCase);
            }
            // Dots are kept here, but ToInt32 rejects them, so a value like "2.5" throws and the
            // inner catch skips every field after this one.
            if(n_page_rank != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_page_rank.InnerText).Trim(), "[^\\d\\.]", "");
              // Text with no digits, such as "n/a", leaves the rank unset.
              if(temp.Length > 0) {
                listing.PageRank = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }
            if(n_alexa_rank != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_alexa_rank.InnerText).Trim(), "[^\\d\\.]", "");
              if(temp.Length > 0) {
                listing.AlexaRank = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }
            if(n_semrush_keywords != null) {
              string temp = Regex.Replace(HtmlEntity.DeEntitize(n_semrush_keywords.InnerText).Trim(), "[^\\d\\.]", "");
              if(temp.Length > 0) {
                listing.SemrushKeywords = Convert.ToInt32(temp.Trim());
              }
              result = true;
            }
            if(n_content_unique != null) {
              // Stored as raw trimmed text, with no numeric conversion.
              listing.ContentUnique = HtmlEntity.DeEntitize(n_content_unique.InnerText).Trim();
            }
            if(n_design_unique != null) {
              listing.DesignUnique = HtmlEntity.DeEntitize(n_design_unique.InnerText).Trim();
            }
            // Without the due-diligence link the method ends here, so the rank below stays as it
            // was.
            if (n_semrushURL == null) {
              return result;
            }

            string link_href = HtmlEntity.DeEntitize(n_semrushURL.Attributes["href"].Value).Trim();
            // A second request; loading its response replaces the detail page in _doc, so every
            // detail-page node must already be read by this point.
            out_html = _client.get(link_href.StartsWith("http") ? link_href : URL_BASE + link_href);
            if(out_html.Length <= 0) {
              return result;
            }

            _doc.LoadHtml(out_html);

            HtmlNode n_semrush_rank = _doc.DocumentNode.SelectSingleNode("//div[@id='stats-semrush']//h2[contains(.,'SEMRush Rank:')]");
            if (n_semrush_rank != null) {
              // There is no empty check here, so a heading with no digits makes ToInt32 throw; the
              // catch logs it and returns the earlier result.
              listing.SemrushRank  = Convert.ToInt32(Regex.Replace(HtmlEntity.DeEntitize(n_semrush_rank.InnerText).Trim(), "[^\\d\\.]", "").Trim());
              result = true;
            }
          }
          catch(Exception e) {
            // The listing itself is concatenated into the message, so its string form appears in
            // the log.
            if(LoggerCallback != null) {
              LoggerCallback("Error in parseProduct(" + listing + "): " + e.Message);
            }
          }
        }
      }
      catch(Exception e) {
        if(LoggerCallback != null) {
          LoggerCallback("Error in parseProduct(" + listing + "): " + e.Message);
        }
      }

      return result;
    }

    /// <summary>
    /// Search product
    /// </summary>
    /// <param name="categoryId"></param>
    /// <param name="page"></param>
    /// <returns></returns>
    public List<Listing> searchProduct(int categoryId, int page) {
      // Stays empty when the request or any parsing step throws outside the per-row handlers.
      List<Listing> result = new List<Listing>();

      try {
        NameValueCollection parameters = new NameValueCollection();
        // The page number goes through the parameters collection passed to _client.get rather than
        // being written into the URL.
        parameters["page"] = page.ToString();

        string out_html = _client.get(URL_SEARCH_BASE + CATEGORY_URLS[categoryId], parameters);
        _doc.LoadHtml(out_html);

        // Two result-list layouts are tried; if neither matches, only the JSON listings are
        // returned.
        HtmlNodeCollection item_nodes = _doc.DocumentNode.SelectNodes("//li[contains(@class,'SearchResults')]//div[contains(@class,'SearchResults')]");
        if(item_nodes == null) {
          item_nodes = _doc.DocumentNode.SelectNodes("//*[contains(@class,'ResultsList')]//li[contains(@class,'listing-row')]");
        }

        // This must run before the row loop, because parseProductFromHtml removes each id it
        // claims from this dictionary.
        Dictionary<string, Listing> json_datas = parseJSONProducts(_doc);

        if(item_nodes != null) {
          foreach(HtmlNode node in item_nodes) {
            Listing listing = parseProductFromHtml(node, json_datas);
            if (listing != null) {
              listing.CategoryId = categoryId;
              result.Add(listing);
            }
          }
        }

        // Only listings that no HTML row claimed remain here, so no id is added twice; they come
        // after all row listings in the result.
        foreach(KeyValuePair<string, Listing> data in json_datas) {
          if (data.Value != null) {
            data.Value.CategoryId = categoryId;
            result.Add(data.Value);
          }
        }
      }
      catch(Exception e) {
        // Errors here go to the NLog logger, not to LoggerCallback as in the other methods.
        logger.Error("searchProduct(" + categoryId + "," + page + "): " + e.Message);
      }

      return result;
    }

    /// <summary>
    /// Parse product from HTML
    /// </summary>
    /// <param name="node"></param>
    /// <param name="datas"></param>
    /// <returns></returns>
    Listing parseProductFromHtml(HtmlNode node, Dictionary<string, Listing> datas) {
      // Returns null when any of the four required nodes is missing, or when an exception occurs
      // before the listing is created.
      Listing result = null;

      try {
        HtmlNode n_title        = node.SelectSingleNode(".//*[contains(@class,'listingName')]");
        HtmlNode n_a_url        = node.SelectSingleNode(".//a[contains(@class,'searchResultLink')]");
        HtmlNode n_price        = node.SelectSingleNode(".//span[contains(@class,'currentPrice')]");
        // The union matches either a bids element inside the progress span or the span itself;
        // only the first run of digits in its text is used, e.g. "12 bids" gives 12.
        HtmlNode n_total_bid    = node.SelectSingleNode(".//span[contains(@class,'saleProgress')]//*[contains(.,'bids')]|.//span[contains(@class,'saleProgress')]");
        HtmlNode n_bin          = node.SelectSingleNode(".//span[contains(@class,'buyItNow')]");
        HtmlNode n_bin_score    = node.SelectSingleNode(".//span[contains(@class,'buyItNow')]");
        HtmlNode n_sold_date    = null;
        HtmlNode n_established  = null;

        // Title, link, price and bid count are all required; if any is missing the row is skipped.
        if(n_title != null && n_a_url != null && n_price != null && n_total_bid != null) {
          string full_url  = HtmlEntity.DeEntitize(n_a_url.Attributes["href"].Value).Trim();
          full_url = (full_url.StartsWith("http")) ? full_url : URL_BASE + full_url;
          // The id is the first run of digits followed by a hyphen, e.g. ".../12345-some-site"
          // gives "12345"; a URL without that pattern gives an empty id.
          string id        = Regex.Match(full_url, "(\\d+)-").Groups[1].Value.Trim();

          // Reusing the JSON listing keeps its traffic and earnings fields, and removing it
          // prevents searchProduct from adding it a second time.
          if(datas.ContainsKey(id)) {
            result = datas[id];
            datas.Remove(id);
          }
          else {
            result    = new Listing();
            result.Id = id;
          }

          result.FlippaUrl   = full_url;
          result.Title       = HtmlEntity.DeEntitize(n_title.InnerText).Trim();

          Match m_bids       = Regex.Match(HtmlEntity.DeEntitize(n_total_bid.InnerText).Trim(), "(\\d+)");
          if(m_bids.Groups[1].Success) {
            result.Bids        = Convert.ToInt32(m_bids.Groups[1].Value.Trim());
          }
          string n_price_raw = Regex.Replace(HtmlEntity.DeEntitize(n_price.InnerText).Trim(), "[^\\d\\.]", "").Trim();
          // The cleaned text must be digits with an optional single decimal part; e.g. "$1,250.00"
          // becomes 1250.00, and a non-matching price is left unset rather than throwing.
          if(Regex.Match(n_price_raw, "^\\d+(\\.\\d+)?$").Success) {
            result.Price       = Convert.ToDouble(n_price_raw);
          }

          if(n_sold_date != null) {
            string sold_date_raw = HtmlEntity.DeEntitize(n_sold_date.InnerText).Trim();
            // A trailing "UTC" is removed before parsing, and the time of day is dropped so the
            // sale date sits at midnight.
            if(sold_date_raw.EndsWith("UTC")) {
              sold_date_raw = sold_date_raw.Substring(0, sold_date_raw.Length - 3).Trim();
            }

            DateTime _sold_date = Convert.ToDateTime(sold_date_raw);
            result.DateSold   = Utils.timeStamp(new DateTime(_sold_date.Year, _sold_date.Month, _sold_date.Day, 0, 0, 0));
                }

          // IsBuyNow is set in this file only by parseProductFromJSON, so the buy-now price is
          // read only for rows that reused a JSON listing marked that way.
          if(result.IsBuyNow && n_bin_score != null) {
            string n_bin_raw = Regex.Replace(HtmlEntity.DeEntitize(n_bin_score.InnerText).Trim(), "[^\\d\\.]", "").Trim();
            if(Regex.Match(n_bin_raw, "^\\d+(\\.\\d+)?$").Success) {
              result.BinPrice = Convert.ToDouble(n_bin_raw);
            }
          }

          if(n_established != null) {
            DateTime _established = Convert.ToDateTime(HtmlEntity.DeEntitize(n_established.InnerText).Trim());
            result.DateEstablished = Utils.timeStamp(new DateTime(_established.Year, _established.Month, 1, 0, 0, 0));
          }

          // The update time is stamped only for rows that passed the required-node check.
          result.LastUpdateTime = Utils.timeStamp(DateTime.Now);
        }
      }
      catch(Exception e) {
        if(LoggerCallback != null) {
          LoggerCallback("Error in parseProductFromHtml: " + e.Message);
        }
      }

      return result;
    }

    /// <summary>
    /// Parse product from json
    /// </summary>
    /// <param name="productJSON"></param>
    /// <returns></returns>
    Listing parseProductFromJSON(JObject productJSON) {
      Listing result = null;

      try {
        // The listing is created before any field is read, so an exception returns a partly filled
        // listing rather than null, and the caller adds it anyway.
        result = new Listing();
        result.Id = productJSON["id"].Value<string>();
        result.Title = productJSON["property_name"].Value<string>();
        result.FlippaUrl = productJSON["html_url"].Value<string>();
        result.WebsiteUrl = productJSON["external_url"].Value<string>();
        result.Bids = productJSON["bid_count"].Value<int>();

        // A JSON null prints as an empty string, so null marks the listing as not buy-now; a
        // missing key makes ToString throw and ends parsing here.
        result.IsBuyNow = productJSON["buy_it_now_price"].ToString().Length > 0;
        if(result.IsBuyNow) {
          result.BinPrice = productJSON["buy_it_now_price"].Value<double>();
        }
        result.Price = productJSON["current_price"].Value<double>();

        // Each optional number is read only when its token prints non-empty, which skips JSON
        // nulls instead of failing on the conversion.
        if(productJSON["established_at"].ToString().Length > 0) {
          DateTime dt_established = Convert.ToDateTime(HtmlEntity.DeEntitize(productJSON["established_at"].Value<string>()).Trim());
          result.DateEstablished = Utils.timeStamp(dt_established);
        }

        if(productJSON["page_views_per_month"].ToString().Length > 0) {
          result.PageView = productJSON["page_views_per_month"].Value<int>();
        }
        if(productJSON["uniques_per_month"].ToString().Length > 0) {
          result.UniqueVisitor = productJSON["uniques_per_month"].Value<int>();
        }
        if(productJSON["revenue_per_month"].ToString().Length > 0) {
          result.Revenue = productJSON["revenue_per_month"].Value<double>();
        }
        if(productJSON["profit_per_month"].ToString().Length > 0) {
          result.Profit = productJSON["profit_per_month"].Value<double>();
        }

        result.LastUpdateTime = Utils.timeStamp(DateTime.Now);
      }
      catch(Exception e) {
        if(LoggerCallback != null) {
          LoggerCallback("Error in parseProductFromJSON: " + e.Message);
        }
      }

      return result;
    }

    /// <summary>
    /// Parse json data from HTML page
    /// </summary>
    /// <param name="doc"></param>
    /// <returns></returns>
    Dictionary<string, Listing> parseJSONProducts(HtmlDocument doc) {
      Dictionary<string, Listing> result = new Dictionary<string, Listing>();

      try {
        HtmlNode n_script = doc.DocumentNode.SelectSingleNode("//script[contains(@class,'ApplicationState')]");
        if (n_script != null) {
          String scriptContent = n_script.InnerText.Trim();
          // Singleline lets the capture run across newlines to the end of the script, taking
          // everything after the assignment.
          Match match = Regex.Match(scriptContent, @"window\.App\s*=\s*(.+)", RegexOptions.Singleline);
          // The last captured character is dropped, e.g. "{...};" becomes "{...}". If the pattern
          // did not match, the capture is empty, Substring is given a negative length and throws,
          // and an empty dictionary is returned.
          String match_out = match.Groups[1].Value.Substring(0, match.Groups[1].Value.Length - 1);

          JObject parsedObj = JObject.Parse(match_out);
          // A missing step in this path raises an exception, which the catch logs before returning
          // the empty dictionary.
          JObject searchResults = parsedObj["context"]["dispatcher"]["stores"]["SearchStore"]["searchResults"].Value<JObject>();

          // Only the first property under searchResults is read; if it has no properties, indexing
          // throws and the same catch applies.
          JArray datas = searchResults.Properties().ToArray()[0].Value["data"] as JArray;
          for (int i = 0; i < datas.Count; i++) {
            JObject productJSON = datas[i] as JObject;
            Listing listing = parseProductFromJSON(productJSON);
            if (listing != null) {
              // Dictionary.Add throws on a repeated id; the catch below then logs it and returns
              // only the listings added before it.
              result.Add(listing.Id, listing);
            }
          }
        }
      }
      catch(Exception e) {
        if(LoggerCallback != null) {
          LoggerCallback("Error in parseJSONProducts: " + e.Message);
        }
      }
      return result;
    }
  }
}
