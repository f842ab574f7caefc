/*
 * Main window: it fills the grid's columns and the category list, then builds a ListingViewer over
 * the grid and the paging strip and loads page 1. Search, CSV export and XML export each build a
 * job wired to the same Begin, Progress, End and Message callbacks, keep it in _job, and start it.
 * onJobBegin and onJobEnd call setRunning, so while a job runs only Stop is enabled. After a
 * search ends the viewer reloads page 1; a close asked for during a job waits for that job's end.
 */
using System;
using System.Windows.Forms;
using flipstatpro.model.entity;
using flipstatpro.service;
using welsarel.model.dal.viewer;
using welsarel.model.entity;

namespace flipstatpro.ui
{
    public partial class frmApp : BaseApp, IFilterHolder
    {
        /// <summary>
        /// Created in initData and reloaded at page 1 after each search ends, so new listings show
        /// up.
        /// </summary>
        private ListingViewer _viewer;
        /// <summary>
        /// Set only by a close attempt during a running job; onJobEnd then closes the form instead
        /// of reloading the viewer.
        /// </summary>
        private bool _closing = false;
        /// <summary>
        /// The viewer is handed this form and can reach this one instance through getFilter.
        /// </summary>
        private EntityFilter _filter = new EntityFilter(10);

        /// <summary>
        /// The grid's columns, in the order ListingViewer.add fills the cells of a row.
        /// </summary>
        private static string[] COLUMNS = { "ID", "Category", "Title", "Website", "Listing URL", "Price", "Buy-now price", "Buy now",
            "Seller", "Seller URL", "Bids", "Established", "Days old", "Sold", "Revenue", "Profit", "Advertising", "Product sales",
            "Affiliate", "Page views", "Unique visitors", "Page rank", "Alexa rank", "SEMrush rank", "SEMrush keywords",
            "Google links", "Majestic links", "Content unique", "Design unique", "Last update" };

        public frmApp()
        {
            // Must come first because initEvent and initData both use the designer's controls;
            // initData also loads page 1 of the viewer before the form is shown.
            InitializeComponent();
            initEvent();
            initData();
        }

        #region initRegion
        void initData()
        {
            LogContainer = listBoxLog;
            // The column name drops the spaces and the header keeps them, e.g. "Listing URL" gives
            // the name "ListingURL".
            foreach (string column in COLUMNS)
                dataGridViewListing.Columns.Add(column.Replace(" ", ""), column);
            foreach (UIItem<int> item in CategoryType.listAvailabeCategories())
                comboBoxCategory.Items.Add(item);
            // This needs at least one category. With the DropDownList style the user cannot clear
            // the choice, so buttonSearch_Click can cast SelectedItem without a null check.
            comboBoxCategory.SelectedIndex = 0;

            // This form is passed as the viewer's filter holder, alongside the grid and the paging
            // items it drives.
            _viewer = new ListingViewer(this, dataGridViewListing, toolStripButtonBack, toolStripButtonNext, toolStripSplitButtonPage, toolStripLabelStatus);
            _viewer.load(1);
        }

        public EntityFilter getFilter()
        {
            return _filter;
        }
        #endregion

        #region eventRegion
        void initEvent()
        {
            buttonSearch.Click += buttonSearch_Click;
            buttonStop.Click += buttonStop_Click;
            buttonExportCsv.Click += buttonExportCsv_Click;
            buttonExportXml.Click += buttonExportXml_Click;
            buttonSetting.Click += buttonSetting_Click;
            FormClosing += frmApp_FormClosing;
        }

        void buttonSearch_Click(object sender, EventArgs e)
        {
            // The job takes the category id as its parameter and walks that category's pages.
            _job = new SearchListingJob(new FlippaService() { LoggerCallback = MessageCallback }, BeginCallback, ProgressCallback, EndCallback, MessageCallback);
            // The UIItem's Value, not its display text, is handed to the job.
            _job.start(((UIItem<int>)comboBoxCategory.SelectedItem).Value);
        }

        void buttonStop_Click(object sender, EventArgs e)
        {
            // _job stays null until a search or an export has been started.
            if (_job != null)
                _job.stop();
        }

        void buttonExportCsv_Click(object sender, EventArgs e)
        {
            // One dialog serves both exports, so its filter is set again before each showing.
            saveFileDialogExport.Filter = ExportFileType.CSV_FORMAT;
            if (saveFileDialogExport.ShowDialog(this) == DialogResult.OK)
            {
                _job = new CsvExportJob(BeginCallback, ProgressCallback, EndCallback, MessageCallback);
                _job.start(saveFileDialogExport.FileName);
            }
        }

        void buttonExportXml_Click(object sender, EventArgs e)
        {
            saveFileDialogExport.Filter = ExportFileType.XML_FORMAT;
            if (saveFileDialogExport.ShowDialog(this) == DialogResult.OK)
            {
                _job = new XmlExportJob(BeginCallback, ProgressCallback, EndCallback, MessageCallback);
                _job.start(saveFileDialogExport.FileName);
            }
        }

        void buttonSetting_Click(object sender, EventArgs e)
        {
            // The using block disposes the dialog once its modal loop returns.
            using (frmSetting setting = new frmSetting())
                setting.ShowDialog(this);
        }

        void frmApp_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A running job still reports its end to this window, so the window closes once it has.
            if (buttonStop.Enabled)
            {
                _closing = true;
                e.Cancel = true;
                _job.stop();
            }
        }
        #endregion

        #region jobRegion
        protected override void onDisplayCounter(long success, long update, long skip, long failed, long total)
        {
            // Shows all five counts in the status bar, e.g. "OK: 3  Updated: 1  Skipped: 0
            // Failed: 2  Total: 6".
            toolStripStatusCounter.Text = String.Format("OK: {0}  Updated: {1}  Skipped: {2}  Failed: {3}  Total: {4}", success, update, skip, failed, total);
        }

        protected override void onJobBegin(FeatureType type)
        {
            setRunning(true);
            toolStripStatusProgress.Text = String.Format("{0} running", type);
        }

        protected override void onJobProgress(FeatureType type, ResultCode code, object data)
        {
            // Each progress report must carry a Listing in data, or this cast throws.
            toolStripStatusProgress.Text = String.Format("{0}: {1}", code, ((Listing)data).Title);
        }

        protected override void onJobEnd(FeatureType type, ResultCode code, object data)
        {
            setRunning(false);
            // An export hands back the number of listings written; a search hands back nothing.
            toolStripStatusProgress.Text = data == null ? String.Format("{0} {1}", type, code) : String.Format("{0} {1}: {2} listings", type, code, data);
            MessageCallback(toolStripStatusProgress.Text);
            // BeginInvoke queues Close to run after this callback returns. Stop is disabled by
            // then, so frmApp_FormClosing lets the close go through.
            if (_closing)
                BeginInvoke((MethodInvoker)Close);
            else if (type == FeatureType.SEARCH)
                _viewer.load(1);
        }

        void setRunning(bool running)
        {
            // Only one job can be started at a time, and the settings dialog stays closed while a
            // job runs.
            buttonSearch.Enabled = !running;
            buttonExportCsv.Enabled = !running;
            buttonExportXml.Enabled = !running;
            buttonSetting.Enabled = !running;
            buttonStop.Enabled = running;
        }
        #endregion
    }
}
