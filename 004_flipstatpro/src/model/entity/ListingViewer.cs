/*
 * Shows listings in a DataGridView one page at a time. The constructor connects the back, next and
 * page-picker controls. Back and next go to the base class's onBack and onNext; the page picker
 * calls load with the page number stored on the clicked item. onLoad asks ListingDAO for the
 * current page and the total match count, adds one grid row per listing through add, and then has
 * updatePaging rebuild the status text and the page drop-down.
 */
using welsarel.model.dal.viewer;
using welsarel.model.entity;
using welsarel.utils;
using flipstatpro.model.dal;
using flipstatpro.model.entity;
using NLog;
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Linq;
using System.Windows.Forms;

namespace flipstatpro.model.entity
{
    public class ListingViewer : EntityViewer<string, Listing>
    {
        private static Logger logger = TLogger.getLogger("ListingViewer");
        private ToolStripLabel _lbStatus;
        private ToolStripSplitButton _btnPagingPage;
        /// <summary>
        /// Subscribes handlers to the passed controls, so those controls keep this viewer reachable
        /// for as long as they live.
        /// </summary>
        public ListingViewer(IFilterHolder filter, DataGridView holder, ToolStripButton btnBack, ToolStripButton btnNext, ToolStripSplitButton btnPagingPage, ToolStripLabel lbStatus) : base(filter, holder)
        {
            _btnPagingPage = btnPagingPage;
            _lbStatus = lbStatus;
            btnBack.Click += new EventHandler(btnBack_Click);
            btnNext.Click += new EventHandler(btnNext_Click);
            btnPagingPage.DropDownItemClicked += new ToolStripItemClickedEventHandler(btnPagingPage_DropDownItemClicked);
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            onNext();
        }

        private void btnBack_Click(object sender, EventArgs e)
        {
            onBack();
        }

        private void btnPagingPage_DropDownItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            // The Tag holds the int page number set in updatePaging; it is turned to a string and
            // parsed back to an int.
            load(Convert.ToInt32(e.ClickedItem.Tag.ToString()));
        }

        /// <summary>
        /// Rebuilds the status label and the page drop-down from the latest query results.
        /// </summary>
        private void updatePaging(int numOfRow, int total, int rowsPerPage, int page)
        {
            // Ceiling division: total 45 with 20 rows per page gives 2 + 1 = 3 pages, and total 0
            // gives 0.
            int totalPage = total == 0 ? 0 : (total / rowsPerPage + (total % rowsPerPage > 0 ? 1 : 0));
            // Page 3 with 20 rows per page and 5 rows shown gives "Showing 5/45 records from 40 to
            // 45".
            _lbStatus.Text = String.Format("Showing {0}/{1} records from {2} to {3}", numOfRow, total, (page - 1) * rowsPerPage, (page - 1) * rowsPerPage + numOfRow);
            _lbStatus.ForeColor = numOfRow == 0 ? System.Drawing.Color.Red : System.Drawing.Color.Green;
            // The drop-down lists at most five pages on each side of the current one; page 3 of 3
            // shows 1 to 3. When totalPage is 0, max is below min, so the drop-down holds only the
            // "<<" and ">>" items.
            int min = Math.Max(1, page - 5);
            int max = Math.Min(totalPage, page + 5);
            _btnPagingPage.DropDown.Items.Clear();
            _btnPagingPage.Text = String.Format("{0}/{1}", page, totalPage);

            // "<<" always goes to page 1. The ">>" item below carries totalPage, which is 0 when
            // no rows match.
            var previousOne = new ToolStripMenuItem()
            {
                Text = "<<",
                Tag = 1
            };

            _btnPagingPage.DropDown.Items.Add(previousOne);

            for (int counter = min; counter <= max; counter++)
            {
                var button = new ToolStripMenuItem
                {
                    Text = counter.ToString(),
                    Tag = counter
                };

                _btnPagingPage.DropDown.Items.Add(button);
            }
            {
                var nextOne = new ToolStripMenuItem()
                {
                    Text = ">>",
                    Tag = totalPage
                };

                _btnPagingPage.DropDown.Items.Add(nextOne);
            }
        }
        
        /// <summary>
        /// Cells are built in the grid's column order from Holder, and each date goes through
        /// Utils.dateTime before formatting.
        /// </summary>
        public override void add(Listing listing)
        {
            DataGridViewRow row = new DataGridViewRow();

            row.CreateCells(Holder, new object[] {
                    listing.Id,
                    CategoryType.getName(listing.CategoryId),
                    listing.Title,
                    listing.WebsiteUrl,
                    listing.FlippaUrl,
                    listing.Price,
                    listing.BinPrice,
                    listing.IsBuyNow,
                    listing.Seller,
                    listing.SellerUrl,
                    listing.Bids,
                    Utils.dateTime(listing.DateEstablished).ToString("MM/dd/yyyy"),
                    listing.DayOld,
                    Utils.dateTime(listing.DateSold).ToString("MM/dd/yyyy"),
                    listing.Revenue,
                    listing.Profit,
                    listing.IsAdvertisingSales,
                    listing.IsProductSales,
                    listing.IsAffiliateIncome,
                    listing.PageView,
                    listing.UniqueVisitor,
                    listing.PageRank,
                    listing.AlexaRank,
                    listing.SemrushRank,
                    listing.SemrushKeywords,
                    listing.GoogleLink,
                    listing.MajesticLink,
                    listing.ContentUnique,
                    listing.DesignUnique,
                    Utils.dateTime(listing.LastUpdateTime).ToString("MM/dd/yyyy HH:mm:ss")});

            Holder.Rows.Add(row);
        }

        /// <summary>
        /// Clears the grid, loads the page the filter selects, and counts every matching row. Two
        /// separate queries run, and Total is set to the count. When an exception occurs, a message
        /// box is shown, updatePaging is skipped and the paging controls keep their earlier state.
        /// The return value is the number of listings the select returned, or 0 if it failed.
        /// </summary>
        public override int onLoad(DataGridView holder, EntityFilter filter)
        {
            int numOfRows = 0;
            int total = 0;
            try
            {
                holder.Rows.Clear();

                List<Listing> listings = ListingDAO.instance.select(filter);
                // The count uses the same filter as the select, so total covers all pages while
                // listings holds only the current one.
                total = Total = ListingDAO.instance.count(filter);

                if (listings != null)
                {
                    numOfRows = listings.Count;

                    foreach (Listing listing in listings)
                    {
                        add(listing);
                    }
                }

                // filter.Count is used as the page size and filter.Page as the current page
                // number.
                updatePaging(numOfRows, total, filter.Count, filter.Page);
            }
            catch (SQLiteException)
            {
                MessageBox.Show("Database: Can't connect to database or database is not exist!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                MessageBox.Show(String.Format("Exception: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

            return numOfRows;
        }

        public override void refreshRow(DataGridViewRow row)
        {

        }
    }
}
