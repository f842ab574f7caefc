/*
 * Writes the listings that ListingDAO returns, page by page, to an XML file at the path given as
 * the job parameter. Each Listing becomes a <listing> element with one text child per field, under
 * a single <listings> root. The job type and the four callbacks go to the Job base class, and
 * errors are reported only through the message callback. The root is attached and the file saved
 * in the finally block, so listings built before an exception are still written. process returns
 * the listing count and sets code to OK only when the loop ends without an exception.
 */
using System;
using System.Collections.Generic;

using welsarel.delegation;
using welsarel.utils;

using flipstatpro.model.entity;
using flipstatpro.model.dal;

using System.Xml;

namespace flipstatpro.service
{
    public class XmlExportJob : Job
    {
        /// <summary>
        /// Passes FeatureType.XML_EXPORT with the callbacks so the base Job can tag this job and
        /// drive begin, progress, end and message reporting.
        /// </summary>
        public XmlExportJob(BeginCallback beginCallback,
                          ProgressCallback progressCallback,
                          EndCallback endCallback,
                          LogMessageCallback messageCallback)
            : base(FeatureType.XML_EXPORT, beginCallback, progressCallback, endCallback, messageCallback)
        {
        }

        public override void stop()
        {
            base.stop();
        }

        /// <summary>
        /// The cast of param to String sits outside the try, so a non-string parameter throws from
        /// here instead of reaching the catch.
        /// </summary>
        protected override object process(object param, ref ResultCode code)
        {
            long recordCount = 0;
            List<Listing> listings = null;
            String filePath = (String)param;

            XmlDocument doc = null;
            XmlElement parentNode = null;
            try
            {
                // The filter starts at page 1 and is reused for every select, with only Page
                // changing between calls.
                welsarel.model.entity.EntityFilter filter = new welsarel.model.entity.EntityFilter(100);
                filter.Page = 1;
                doc = new XmlDocument();
                parentNode = doc.CreateElement("listings");
                // The loop ends when select returns null or an empty list. For example, if pages 1
                // and 2 hold rows and page 3 is empty, select runs three times and the loop stops
                // at the third call.
                while ((listings = ListingDAO.instance.select(filter)) != null && listings.Count > 0)
                {
                    // Page is advanced before the current rows are processed, so the next select
                    // already points at the following page.
                    filter.Page++;
                    foreach (Listing item in listings)
                    {
                        XmlElement childNode = doc.CreateElement("listing");
                        // One node variable is reused for each field; every field element is
                        // appended to childNode before the variable is reassigned.
                        XmlElement node = null;
                        node = doc.CreateElement("ID");
                        node.InnerText = item.Id;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("TITLE");
                        node.InnerText = item.Title;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("URL");
                        node.InnerText = item.WebsiteUrl;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("FLIPPA_URL");
                        node.InnerText = item.FlippaUrl;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("PRICE");
                        node.InnerText = item.Price.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("BIDS");
                        node.InnerText = item.Bids.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("DATE_SOLD");
                        // A zero DateSold is written as an empty element rather than converted,
                        // and DATE_EST and LAST_UPDATE follow the same rule. In the format string,
                        // "/" is the culture's date separator in .NET custom formats, so the
                        // output depends on the current culture.
                        node.InnerText = (item.DateSold == 0 ? String.Empty : Utils.dateTime(item.DateSold).ToString("MM/dd/yyyy"));
                        childNode.AppendChild(node);
                        node = doc.CreateElement("DATE_EST");
                        node.InnerText = (item.DateEstablished == 0 ? String.Empty : Utils.dateTime(item.DateEstablished).ToString("MM/dd/yyyy"));
                        childNode.AppendChild(node);
                        node = doc.CreateElement("DAYS_OLD");
                        node.InnerText = item.DayOld.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("SELLER");
                        node.InnerText = item.Seller;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("SELLER_URL");
                        node.InnerText = item.SellerUrl;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("PAGE_VIEW");
                        node.InnerText = item.PageView.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("UNIQUE_VISITOR");
                        node.InnerText = item.UniqueVisitor.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("GOOGLE_BACKLINK");
                        node.InnerText = item.GoogleLink.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("MAJESTIC_BACKLINK");
                        node.InnerText = item.MajesticLink.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("IS_ADVERTISING_SALES");
                        node.InnerText = item.IsAdvertisingSales.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("IS_PRODUCT_SALES");
                        node.InnerText = item.IsProductSales.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("IS_AFFILIATE_INCOME");
                        node.InnerText = item.IsAffiliateIncome.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("PAGE_RANK");
                        node.InnerText = item.PageRank.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("ALEXA_RANK");
                        node.InnerText = item.AlexaRank.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("SEMRUSH_RANK");
                        node.InnerText = item.SemrushRank.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("SEMRUSH_KEYWORDS");
                        node.InnerText = item.SemrushKeywords.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("CONTENT_UNIQUE");
                        node.InnerText = item.ContentUnique;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("DESIGN_UNIQUE");
                        node.InnerText = item.DesignUnique;
                        childNode.AppendChild(node);
                        node = doc.CreateElement("IS_BUYNOW");
                        node.InnerText = item.IsBuyNow.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("BUYITNOW_PRICE");
                        node.InnerText = item.BinPrice.ToString();
                        childNode.AppendChild(node);
                        node = doc.CreateElement("LAST_UPDATE");
                        // LAST_UPDATE adds a 24-hour time to the date, unlike the two date-only
                        // fields above.
                        node.InnerText = (item.LastUpdateTime == 0 ? String.Empty : Utils.dateTime(item.LastUpdateTime).ToString("MM/dd/yyyy HH:mm:ss"));
                        childNode.AppendChild(node);

                        // Each listing is attached to the root only once all its fields are
                        // filled, so a <listing> never appears half-built.
                        parentNode.AppendChild(childNode);
                        recordCount++;
                    }
                }
            }
            catch (Exception ex)
            {
                // On an exception, the count reached so far is returned and code is left as the
                // caller passed it.
                _messageCallback("Error while exporting: " + ex.Message);
                return recordCount;
            }
            finally
            {
                // The root is appended here, once, after the loop or the error, so the document
                // gets its single <listings> element in both cases. Save then writes the file to
                // filePath, replacing any file already there.
                doc.AppendChild(parentNode);
                doc.Save(filePath);
            }
            // Reached only on success: the count of <listing> elements written.
            code = ResultCode.OK;
            // recordCount is returned boxed as a long inside the object result.
            return recordCount;
        }
    }
}
