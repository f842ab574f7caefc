/*
 * Walks the search result pages of one category and stores each listing. A new listing is parsed
 * and inserted. An existing one is re-parsed and replaced only when configuration allows updates;
 * otherwise it is skipped. Each outcome goes to the progress and message callbacks. Requests are
 * spaced by the configured delay, and _isRunning is checked before every page and every listing,
 * so stop ends the walk at the next check. stop also stops the service.
 */
namespace flipstatpro.service
{
	using welsarel.delegation;
	using flipstatpro.model.dal;
	using flipstatpro.model.entity;
    using fendenia.common;
    using System;
	using System.Collections.Generic;
	using System.Threading;

	public class SearchListingJob : Job
	{
		private FlippaService _service = null;
		
		public SearchListingJob(FlippaService service, BeginCallback beginCallback, ProgressCallback progressCallback,
			EndCallback endCallback, LogMessageCallback messageCallback)
			: base(FeatureType.SEARCH, beginCallback, progressCallback, endCallback, messageCallback)
		{
			_service = service;
		}

        public override void stop()
        {
            base.stop();
            _service.stop();
        }

		protected override object process(object param, ref ResultCode code)
		{
			int page = 1;
			List<Listing> lst = null;
			int categoryId = (int)param;
			// page++ requests page 1 first, then 2, and so on. The loop ends on stop, on a null
			// result or on an empty page. Checking _isRunning first means no new search starts
			// after stop.
			while (_isRunning && (lst = _service.searchProduct(categoryId, page++)) != null && lst.Count > 0)
			{
				for (int i = 0; _isRunning && i < lst.Count; ++i)
				{
					Listing l = lst[i];
					_messageCallback(string.Format("{0}", l.Title));
                    _messageCallback(string.Format("\t{0}", l.FlippaUrl));
					// The existence check by Id picks the outcome: new gives OK or FAILED,
					// existing with UpdateListing gives UPDATED or FAILED, and existing without it
					// gives SKIPPED.
					if (ListingDAO.instance.exist(l.Id) == false)
					{
						code = parseProduct(l);
					}
					else if(Configuration.instance.UpdateListing)
					{
						code = updateListing(l);
					}
					else
					{
						code = ResultCode.SKIPPED;
					}
					this._progressCallback(Type, code, l);
					_messageCallback(string.Format("\t{0}", code));
					// A skipped listing made no request, so the next one follows at once.
					if (code != ResultCode.SKIPPED)
						waitDelay();
				}
				// An extra wait after each page spaces the next page's search request from the
				// last listing's request.
				waitDelay();
			}
			// The result object is always null. The caller sees the last listing's code, or its
			// own value if no listing was handled.
			return null;
		}

		/// <summary>
		/// Waits the configured delay before the next request; stop pulses _syncObject and ends
		/// the wait at once.
		/// </summary>
		private void waitDelay()
		{
			lock (_syncObject)
			{
				// Checking _isRunning inside the lock avoids starting a wait once the job has been
				// stopped.
				if (_isRunning)
					Monitor.Wait(_syncObject, Configuration.instance.getDelay());
			}
		}

		private ResultCode parseProduct(Listing listing)
		{
			ResultCode code = ResultCode.FAILED;
			// The && short-circuits, so a listing is stored only when parsing succeeded. Either
			// step failing yields FAILED.
			if (_service.parseProduct(listing) && ListingDAO.instance.insertOrReplace(listing))
				code = ResultCode.OK;
			return code;
		}

		private ResultCode updateListing(Listing listing)
		{
			ResultCode code = ResultCode.FAILED;
			// Same steps as parseProduct, but success maps to UPDATED so the counters can tell
			// updates from inserts.
			if (_service.parseProduct(listing) && ListingDAO.instance.insertOrReplace(listing))
				code = ResultCode.UPDATED;
			return code;
		}
	}
}
