using System.Collections;
using System.Drawing;
using System.Drawing.Printing;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace MassiveKeywordListBuilder.Tests {
	// TabPrint previews through the default printer (printer.sh installs one), in the program's own preview dialog.
	public class TabPrintTests {
		// One page as the print handlers left it: the row and column the next page starts from, whether one follows.
		private class Page {
			public int startRow, startCol;
			public bool more;
		}

		private static object Field(TabPrint print, string name) {
			return typeof(TabPrint).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(print);
		}

		// Fills a shown list of the given size, previews it as the main window's Print Preview does and closes the preview.
		// The height of a printed row, the page's and the font's, as the last preview had them.
		private float rowHeight;
		private int pageHeight, fontHeight;

		private ArrayList Preview(int rows, int columns, int columnWidth) {
			Form form = new Form();
			ListView list = new ListView();
			list.View = View.Details;
			list.Dock = DockStyle.Fill;
			form.Controls.Add(list);
			for(int c = 0; c < columns; c++) list.Columns.Add("Column " + c, columnWidth, HorizontalAlignment.Left);
			for(int r = 0; r < rows; r++) {
				ListViewItem item = new ListViewItem("keyword " + r);
				for(int c = 1; c < columns; c++) item.SubItems.Add(r + "." + c);
				list.Items.Add(item);
			}
			form.Show();
			Application.DoEvents();
			rowHeight = list.Items[0].Bounds.Height / 96f * 100f + 5;
			fontHeight = form.Font.Height;

			TabPrint print = new TabPrint();
			print.m_strTitle1 = "List";
			print.listView1 = list;
			print.Font = form.Font;
			ArrayList pages = new ArrayList();
			PrintDocument doc = (PrintDocument)Field(print, "m_printDoc");
			doc.PrintPage += delegate(object sender, PrintPageEventArgs e) {
				Page page = new Page();
				page.startRow = (int)Field(print, "m_nStartRow");
				page.startCol = (int)Field(print, "m_nStartCol");
				page.more = e.HasMorePages;
				pages.Add(page);
				pageHeight = e.MarginBounds.Height;
			};
			doc.EndPrint += delegate {
				foreach(Form open in Application.OpenForms)
					if(open is PrintPreviewDialog) open.BeginInvoke(new MethodInvoker(open.Close));
			};
			// Without a printer the preview shows a message box instead, and would wait for a user.
			Timer timer = new Timer();
			timer.Interval = 10000;
			timer.Tick += delegate {
				foreach(Form open in Application.OpenForms)
					if(open != form) open.BeginInvoke(new MethodInvoker(open.Close));
			};
			timer.Start();
			print.PrintPreview();
			// A second preview starts again from the first row.
			int first = pages.Count;
			print.PrintPreview();
			Assert.Equal(first * 2, pages.Count);
			timer.Dispose();
			form.Dispose();
			return pages.GetRange(0, first);
		}

		// Rows printed on each page, from where each page left the next one to start.
		private static int[] RowsPerPage(ArrayList pages, int rows) {
			int[] counts = new int[pages.Count];
			int start = 0;
			for(int i = 0; i < pages.Count; i++) {
				Page page = (Page)pages[i];
				Assert.Equal(0, page.startCol);
				Assert.Equal(i < pages.Count - 1, page.more);
				int next = page.more ? page.startRow : rows;
				counts[i] = next - start;
				start = next;
			}
			return counts;
		}

		[Fact]
		public void LongListIsPagedByFullPagesOfRowsAndTheLastTakesTheRest() {
			int[] counts = RowsPerPage(Preview(100, 4, 100), 100);
			Assert.True(counts.Length >= 3);
			int full = counts[0];
			// A full page holds the rows that fit below the title, page number and header lines.
			Assert.InRange(full, (int)((pageHeight - 8 * fontHeight) / rowHeight), (int)(pageHeight / rowHeight));
			for(int i = 0; i < counts.Length - 1; i++) Assert.Equal(full, counts[i]);
			Assert.InRange(counts[counts.Length - 1], 1, full);
		}

		[Fact]
		public void ListWiderThanThePageIsScaledToItsWidthInsteadOfContinuedByColumns() {
			int narrow = RowsPerPage(Preview(100, 4, 100), 100)[0];

			// Ten columns of 200 pixels are about three times the page's width: every page has all columns, scaled.
			int[] counts = RowsPerPage(Preview(200, 10, 200), 200);
			Assert.True(counts[0] > 2 * narrow);
			int sum = 0;
			foreach(int c in counts) sum += c;
			Assert.Equal(200, sum);
		}

		[Fact]
		public void PrintedPageHasTheTableInsideTheMarginsInHundredthsOfAnInch() {
			Form form = new Form();
			ListView list = new ListView();
			list.View = View.Details;
			form.Controls.Add(list);
			for(int c = 0; c < 4; c++) list.Columns.Add("Column " + c, 96, HorizontalAlignment.Left);
			list.Items.Add(new ListViewItem(new string[] { "keyword", "1", "2", "3" }));
			// A second list of one column follows on its own page.
			ListView sites = new ListView();
			sites.View = View.Details;
			form.Controls.Add(sites);
			sites.Columns.Add("Site", 96, HorizontalAlignment.Left);
			sites.Items.Add("www.example.com");
			form.Show();
			TabPrint print = new TabPrint();
			print.listView1 = list;
			print.listView2 = sites;
			print.Font = form.Font;
			// The pages are kept as pictures of a hundredth of an inch a pixel instead of going to the printer.
			PreviewPrintController pages = new PreviewPrintController();
			PrintDocument doc = (PrintDocument)Field(print, "m_printDoc");
			doc.PrintController = pages;
			ArrayList printed = new ArrayList();
			doc.PrintPage += delegate { printed.Add(Field(print, "m_ListView")); };
			// The print dialog is answered OK.
			Timer ok = new Timer();
			ok.Tick += delegate {
				foreach(Form open in new ArrayList(Application.OpenForms))
					if(open != form) open.DialogResult = DialogResult.OK;
			};
			ok.Start();
			print.Print();
			ok.Dispose();
			// A print started from the preview's Print button prints the same document again, from the first list.
			doc.Print();
			form.Dispose();
			Assert.Equal(new object[] { list, sites, list, sites }, printed.ToArray());

			// The header row's gray, below the title, runs from the left margin over four columns of an inch each.
			Bitmap page = (Bitmap)pages.GetPreviewPageInfo()[0].Image;
			int y = 100 + 2 * form.Font.Height + 5, left = -1, right = -1;
			for(int x = 0; x < page.Width; x++)
				if(page.GetPixel(x, y).ToArgb() == Color.LightGray.ToArgb()) {
					if(left < 0) left = x;
					right = x;
				}
			Assert.InRange(left, 100, 102);
			Assert.InRange(right, 100 + 4 * 101 - 3, 100 + 4 * 101);
		}
	}
}
