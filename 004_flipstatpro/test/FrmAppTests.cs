/*
 * Each test opens a fresh window over an emptied listing table, with delays near zero and updating
 * off. It then waits on the window by pumping its message queue, since jobs end later and report
 * through the log list, the status strip and the grid. Dialogs are answered by a timer that fires
 * inside their modal loop. Settings are process-wide, so a test that changes one puts it back in
 * finally.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Linq;
using fendenia.common;
using flipstatpro.model.dal;
using flipstatpro.model.entity;
using flipstatpro.service;
using flipstatpro.ui;
using Newtonsoft.Json.Linq;
using Xunit;

namespace flipstatpro.Tests
{
  /// <summary>
  /// Drives the main window as a user does: its buttons, dialogs, grid and log. Searches go to the
  /// site stand-in (build.sh runs these tests under stubs/with-stubs.sh); prices the stand-in does
  /// not serve are read by the search's own parsing.
  /// </summary>
  public class FrmAppTests : IDisposable
  {
    private frmApp _app;
    /// <summary>
    /// A unique file in the temp folder for the export tests; File.Delete in Dispose raises no
    /// error when no test wrote it.
    /// </summary>
    private string _file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".out");

    public FrmAppTests()
    {
      // First use of TestDatabase copies the database; the table is then emptied so each test's
      // counts start at zero.
      TestDatabase.clear();
      // Requests go nearly back to back, and with UpdateListing off a repeated search skips
      // listings it already has.
      Configuration.instance.MinDelay = 0;
      Configuration.instance.MaxDelay = 1;
      Configuration.instance.UpdateListing = false;
    }

    public void Dispose()
    {
      // A window the test already closed and disposed is not closed again.
      if (_app != null && !_app.IsDisposed)
        _app.Close();
      File.Delete(_file);
    }

    private frmApp open()
    {
      _app = new frmApp();
      _app.Show();
      return _app;
    }

    private T find<T>(Control parent, string name) where T : Control
    {
      // Nested controls are searched too; a name with no match throws IndexOutOfRangeException
      // from [0] rather than returning null.
      return (T)parent.Controls.Find(name, true)[0];
    }

    private ToolStripItem pagingItem(string name)
    {
      return find<ToolStrip>(_app, "toolStripPaging").Items[name];
    }

    private static void waitFor(Func<bool> done, int seconds = 30)
    {
      // The message queue is pumped while waiting so the window can handle posted progress; the
      // final assert checks done once more and fails the test on timeout.
      DateTime end = DateTime.Now.AddSeconds(seconds);
      while (!done() && DateTime.Now < end)
      {
        Application.DoEvents();
        Thread.Sleep(10);
      }
      Assert.True(done());
    }

    /// <summary>
    /// Answers the next dialog the window opens, from inside its modal loop.
    /// </summary>
    private void answerDialog(Action<Form> answer)
    {
      // A Windows Forms timer ticks on the UI thread, so it keeps firing while ShowDialog runs its
      // own loop; every 100 ms it looks for a visible form other than the main window and stops
      // once it has answered one.
      var timer = new System.Windows.Forms.Timer { Interval = 100 };
      timer.Tick += (s, e) =>
      {
        Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != _app && f.Visible);
        if (dialog == null)
          return;
        timer.Stop();
        answer(dialog);
      };
      timer.Start();
    }

    /// <summary>
    /// Saves to _file in the export dialog.
    /// </summary>
    private void saveAs(Form dialog)
    {
      // The dialog's editable combo box, told apart by its DropDown style, takes the file name;
      // only the dialog's direct children are searched.
      dialog.Controls.Cast<Control>().First(c => c.GetType() == typeof(ComboBox) && ((ComboBox)c).DropDownStyle == ComboBoxStyle.DropDown).Text = _file;
      dialog.Controls.OfType<Button>().First(b => b.Text == "Save").PerformClick();
    }

    /// <summary>
    /// Clicks a button and returns the line the window logs when the job it starts ends.
    /// </summary>
    private string runJob(string button, Action<Form> dialog = null)
    {
      ListBox log = find<ListBox>(_app, "listBoxLog");
      // Only lines logged after this count are scanned, so the end line of an earlier job is not
      // matched.
      int from = log.Items.Count;
      if (dialog != null)
        answerDialog(dialog);
      find<Button>(_app, button).PerformClick();
      // An end line has the job name and an upper-case word after "]: ", e.g. "...]: SEARCH OK".
      Func<string> end = () => log.Items.Cast<string>().Skip(from).FirstOrDefault(l => Regex.IsMatch(l, @"\]: (SEARCH|CSV_EXPORT|XML_EXPORT) [A-Z]+"));
      waitFor(() => end() != null);
      // The search button must be enabled again once the end line is logged.
      Assert.True(find<Button>(_app, "buttonSearch").Enabled);
      // Returns the text after "]: ", e.g. "SEARCH OK" or "CSV_EXPORT OK: 12 listings".
      return end().Substring(end().IndexOf("]: ") + 3);
    }

    private void expectCounters(int ok, int updated, int skipped)
    {
      // The counters are shown every 2 seconds.
      string expected = String.Format("OK: {0}  Updated: {1}  Skipped: {2}  Failed: 0  Total: {3}", ok, updated, skipped, ok + updated + skipped);
      // Failed is expected to be 0 and Total is the sum: expectCounters(3, 0, 2) waits for "OK: 3
      // Updated: 0  Skipped: 2  Failed: 0  Total: 5". Five seconds allows two refreshes.
      waitFor(() => find<StatusStrip>(_app, "statusStrip").Items["toolStripStatusCounter"].Text == expected, 5);
    }

    private static void store(int count)
    {
      // Ids run from 1001 up, with titles "site i" and prices i + 0.5; the paging test calls this
      // again with 30 and expects 30 records, not 55.
      for (int i = 1; i <= count; i++)
        ListingDAO.instance.insertOrReplace(new Listing { Id = (1000 + i).ToString(), Title = "site " + i, Price = i + 0.5, CategoryId = CategoryType.MOST_ACTIVE });
    }

    [Fact]
    public void SearchStoresNewListingsThenSkipsOrUpdatesThemAsSet()
    {
      open();
      find<ComboBox>(_app, "comboBoxCategory").SelectedIndex = CategoryType.STARTER_SITES;

      Assert.Equal("SEARCH OK", runJob("buttonSearch"));
      // The number stored is read back rather than fixed, and the counters and grid are checked
      // against it.
      int stored = ListingDAO.instance.count(new welsarel.model.entity.EntityFilter(10));
      Assert.True(stored > 0);
      expectCounters(stored, 0, 0);
      // The grid is loaded again when the search ends.
      Assert.Equal(stored, find<DataGridView>(_app, "dataGridViewListing").Rows.Count);
      Assert.Equal(CategoryType.STARTER_SITES_NAME, find<DataGridView>(_app, "dataGridViewListing").Rows[0].Cells[1].Value);

      // The listings exist and UpdateListing is off, so every one counts as skipped.
      Assert.Equal("SEARCH SKIPPED", runJob("buttonSearch"));
      expectCounters(0, 0, stored);

      Configuration.instance.UpdateListing = true;
      // With UpdateListing on, the same listings count as updated.
      Assert.Equal("SEARCH UPDATED", runJob("buttonSearch"));
      expectCounters(0, stored, 0);
    }

    /// <summary>
    /// Starts a search that waits a minute between requests and returns once it has stored its
    /// first listing.
    /// </summary>
    private void startSlowSearch()
    {
      // A one-minute delay keeps the search waiting after its first listing, so Stop or Close
      // comes in the middle of a delay.
      Configuration.instance.MinDelay = 60000;
      Configuration.instance.MaxDelay = 60000;
      open();
      ListBox log = find<ListBox>(_app, "listBoxLog");
      find<Button>(_app, "buttonSearch").PerformClick();
      // A log line ending in a tab and OK marks a stored listing.
      waitFor(() => log.Items.Cast<string>().Any(l => l.EndsWith("\tOK")));
    }

    [Fact]
    public void StopEndsTheDelayBetweenRequests()
    {
      startSlowSearch();
      DateTime stopped = DateTime.Now;
      // Stop ends the job as OK within ten seconds, so the minute-long delay was cut short after
      // exactly one listing.
      Assert.Equal("SEARCH OK", runJob("buttonStop"));
      Assert.True(DateTime.Now - stopped < TimeSpan.FromSeconds(10));
      Assert.Equal(1, ListingDAO.instance.count(new welsarel.model.entity.EntityFilter(10)));
    }

    [Fact]
    public void ClosingDuringASearchStopsItAndClosesOnceItHasEnded()
    {
      startSlowSearch();
      // Close is put off while the search runs: the form is not yet disposed right after Close,
      // only once the stopped search ends.
      _app.Close();
      Assert.False(_app.IsDisposed);
      waitFor(() => _app.IsDisposed, 10);
    }

    [Fact]
    public void SearchKeepsDecimalPricesOfRowsAndPageState()
    {
      var service = new FlippaService();
      // Private instance parsing methods are called by name through reflection; a wrong name
      // leaves GetMethod null and fails on Invoke.
      Func<string, object[], Listing> parse = (name, args) => (Listing)typeof(FlippaService).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(service, args);
      var row = new HtmlAgilityPack.HtmlDocument();
      row.LoadHtml("<div><a class=\"searchResultLink\" href=\"/10001-site\"><h3 class=\"listingName\">site</h3></a><span class=\"currentPrice\">$9.99</span> <span class=\"saleProgress\">2 bids</span></div>");
      // JObject.Parse accepts the unquoted keys and single-quoted strings used here.
      JObject state = JObject.Parse("{id: '10002', property_name: 'site', html_url: 'https://flippa.com/10002-site', external_url: 'http://site.com', bid_count: 2, " +
        "buy_it_now_price: 2000.75, current_price: 1234.5, established_at: '2020-01-02', page_views_per_month: 300, uniques_per_month: 200, revenue_per_month: 50, profit_per_month: 40}");

      // "$9.99" must come out as 9.99, the dollar sign dropped and the cents kept.
      Assert.Equal(9.99, parse("parseProductFromHtml", new object[] { row.DocumentNode.FirstChild, new Dictionary<string, Listing>() }).Price);
      Listing fromState = parse("parseProductFromJSON", new object[] { state });
      // current_price goes to Price and buy_it_now_price to BinPrice, with their fractions kept.
      Assert.Equal(new[] { 1234.5, 2000.75 }, new[] { fromState.Price, fromState.BinPrice });
    }

    [Fact]
    public void SearchWithNoSiteReachableEndsFailed()
    {
      IWebProxy proxy = WebRequest.DefaultWebProxy;
      // Default-proxy requests are sent to port 9 on the local machine, so no site is reached; the
      // process-wide proxy is restored in finally.
      WebRequest.DefaultWebProxy = new WebProxy("127.0.0.1", 9);
      try
      {
        open();
        Assert.Equal("SEARCH FAILED", runJob("buttonSearch"));
      }
      finally
      {
        WebRequest.DefaultWebProxy = proxy;
      }
    }

    [Fact]
    public void GridPagesTenListingsAtATime()
    {
      store(25);
      open();
      ToolStripSplitButton page = (ToolStripSplitButton)pagingItem("toolStripSplitButtonPage");
      Func<string> status = () => pagingItem("toolStripLabelStatus").Text + " " + page.Text;

      // 25 listings at 10 a page make pages of 10, 10 and 5; the first reads "from 0 to 10" with
      // the page button at "1/3".
      Assert.Equal("Showing 10/25 records from 0 to 10 1/3", status());
      pagingItem("toolStripButtonNext").PerformClick();
      Assert.Equal("Showing 10/25 records from 10 to 20 2/3", status());
      // ">>" goes to the last page, which is not full, so Next stays there.
      page.DropDown.Items.Cast<ToolStripItem>().Last().PerformClick();
      Assert.Equal("Showing 5/25 records from 20 to 25 3/3", status());
      // Next on this last page loads nothing new, leaving 5 rows.
      pagingItem("toolStripButtonNext").PerformClick();
      Assert.Equal(5, find<DataGridView>(_app, "dataGridViewListing").Rows.Count);
      pagingItem("toolStripButtonBack").PerformClick();
      Assert.Equal("Showing 10/25 records from 10 to 20 2/3", status());
      // Page 2 offers "<<", pages 1 to 3 and ">>".
      Assert.Equal(new[] { "<<", "1", "2", "3", ">>" }, page.DropDown.Items.Cast<ToolStripItem>().Select(i => i.Text));
      // Five more fill the last page, and Next stays on it.
      store(30);
      // From page 2 the first Next reaches page 3, now full at 10 of 30; the second finds no
      // fourth page.
      pagingItem("toolStripButtonNext").PerformClick();
      pagingItem("toolStripButtonNext").PerformClick();
      Assert.Equal("Showing 10/30 records from 20 to 30 3/3", status());
    }

    [Fact]
    public void ExportToCsvWritesEveryListingWithTheSetDelimiter()
    {
      char delimiter = Configuration.instance.CsvDelimiterChar;
      // The delimiter is process-wide, so the old one is kept and restored in finally.
      Configuration.instance.CsvDelimiterChar = ';';
      try
      {
        store(12);
        open();
        Assert.Equal("CSV_EXPORT OK: 12 listings", runJob("buttonExportCsv", saveAs));
        string[] lines = File.ReadAllLines(_file);
        // One header line plus the 12 listings.
        Assert.Equal(13, lines.Length);
        Assert.StartsWith("ID;CATEGORY_ID;TITLE;URL;FLIPPA_URL;PRICE;", lines[0]);
        // The category is written by its name, not its number.
        Assert.StartsWith("1001;Most Active;site 1;", lines[1]);
      }
      finally
      {
        Configuration.instance.CsvDelimiterChar = delimiter;
      }
    }

    [Fact]
    public void ExportToXmlWritesEveryListing()
    {
      store(12);
      open();
      Assert.Equal("XML_EXPORT OK: 12 listings", runJob("buttonExportXml", saveAs));
      XElement[] listings = XDocument.Load(_file).Root.Elements("listing").ToArray();
      Assert.Equal(12, listings.Length);
      // The twelfth element, index 11, carries id 1012, title "site 12" and price 12.5 from store.
      Assert.Equal(new[] { "1012", "site 12", "12.5" }, new[] { "ID", "TITLE", "PRICE" }.Select(n => listings[11].Element(n).Value));
    }

    [Fact]
    public void SettingsApplyKeepsTheValuesForTheNextStart()
    {
      Configuration conf = Configuration.instance;
      // An instance made through the non-public constructor holds the settings stored before the
      // test; finally applies it again.
      var before = (Configuration)Activator.CreateInstance(typeof(Configuration), true);
      open();
      // The dialog is answered inside its modal loop, before buttonSetting's click returns; Apply
      // stores the values and Close ends ShowDialog.
      answerDialog(dialog =>
      {
        find<NumericUpDown>(dialog, "numericMinDelay").Value = 20;
        find<NumericUpDown>(dialog, "numericMaxDelay").Value = 30;
        find<CheckBox>(dialog, "checkBoxUpdateListing").Checked = true;
        find<MaskedTextBox>(dialog, "textBoxDelimiter").Text = "|";
        find<Button>(dialog, "buttonApply").PerformClick();
        dialog.Close();
      });
      find<Button>(_app, "buttonSetting").PerformClick();
      try
      {
        var loaded = (Configuration)Activator.CreateInstance(typeof(Configuration), true);
        // Both a newly loaded instance and the live one must hold the new values.
        Assert.Equal(new object[] { 20, 30, true, '|' }, new object[] { loaded.MinDelay, loaded.MaxDelay, loaded.UpdateListing, loaded.CsvDelimiterChar });
        Assert.Equal(new object[] { 20, 30, true, '|' }, new object[] { conf.MinDelay, conf.MaxDelay, conf.UpdateListing, conf.CsvDelimiterChar });
      }
      finally
      {
        // apply writes the earlier values back, and the live delimiter is reset directly as well.
        before.apply();
        conf.CsvDelimiterChar = before.CsvDelimiterChar;
      }
    }
  }
}
