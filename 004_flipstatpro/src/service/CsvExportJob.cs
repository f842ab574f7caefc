/*
 * Writes all listings from the data access layer to a CSV file whose path is the job parameter.
 * The file starts with a header row of export field names, followed by one row per listing.
 * Listings are fetched page by page, starting at page 1, until a select returns null or an empty
 * list. The delimiter, escape and quote characters come from configuration. On any exception the
 * job reports the error through the message callback and returns the number of rows written so
 * far, leaving code unset. The writer is closed on every path.
 */
namespace flipstatpro.service
{
	using welsarel.common.csv;
	using welsarel.model.entity;
	using NLog;
	using System;
	using System.Collections.Generic;
	using System.IO;
	using flipstatpro.model.entity;
	using fendenia.common;
	using flipstatpro.model.dal;
    using welsarel.delegation;

	public class CsvExportJob : Job
    {
        public CsvExportJob(BeginCallback beginCallback, ProgressCallback progressCallback, EndCallback endCallback, LogMessageCallback messageCallback)
            :base(FeatureType.CSV_EXPORT, beginCallback, progressCallback, endCallback, messageCallback)
        {
            
        }

        public override void stop()
        {
            base.stop();
        }

        protected override object process(object param, ref ResultCode code)
        {
            // Counts data rows only, not the header, and is returned on both the success and the
            // error path, so a failed export still reports its partial progress.
            long countLines = 0;
            List<Listing> lst = null;
            // The cast runs before the try block, so a parameter that is not a string throws out
            // of process instead of reaching the catch below.
            string filename = (string)param;
            StreamWriter sw = null;
            CsvFormatter csv = null;
            try
            {
                EntityFilter filter = new EntityFilter(100);
                filter.Page = 1;
                csv = new CsvFormatter(fendenia.common.Configuration.instance.CsvDelimiterChar, fendenia.common.Configuration.instance.CsvEscapeChar,
                    fendenia.common.Configuration.instance.CsvQuoteChar);
                // FileMode.Create replaces an existing file. Closing sw in the finally block also
                // closes this stream.
                FileStream fs = new FileStream(filename, FileMode.Create);
                sw = new StreamWriter(fs);
                sw.WriteLine(csv.format(Listing.exportFields()));
                // An empty table gives a file with only the header row. The page is advanced
                // before its rows are written, so the next select asks for the following page.
                while((lst = ListingDAO.instance.select(filter)) != null && lst.Count > 0)
                {
                    filter.Page = filter.Page + 1;
                    foreach (Listing l in lst)
                    {
                        sw.WriteLine(csv.format(l.exportValues()));
                        ++countLines;
                    }
                }
            }
            catch(Exception e)
            {
                // Returning here still runs the finally block, so the file is closed, and code
                // keeps whatever value the caller passed in.
                _messageCallback("Error while exporting: " + e.Message);
                return countLines;
            }
            finally
            {
                if(sw != null)
                    sw.Close();
            }
            // Reached only when every page was written and the file closed.
            code = ResultCode.OK;
            return countLines;
        }
    }
}
