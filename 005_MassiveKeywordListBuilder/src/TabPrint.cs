using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Printing;


namespace MassiveKeywordListBuilder
{
	/// <summary>
	/// Prints one or two ListViews as ruled tables in hundredths of an inch; the second list starts
	/// on a new page after the first, and wide tables are scaled to fit or continued by columns on
	/// following pages.
	/// </summary>
	public class TabPrint
	{
		private float[] m_arColsWidth;
		private float[] m_arColsWidth2;
		private System.Drawing.Printing.PrintDocument m_printDoc = new System.Drawing.Printing.PrintDocument();
		private System.Windows.Forms.PageSetupDialog m_setupDlg = new PageSetupDialog();
		private System.Windows.Forms.PrintPreviewDialog m_previewDlg = new PrintPreviewDialog();
		private System.Windows.Forms.PrintDialog m_printDlg = new PrintDialog();


		private System.Windows.Forms.ListView m_ListView;
		private int m_nPageNumber = 1;
		private int m_nStartRow = 0;
		private int m_nStartCol = 0;

		// fonts
		public Font Font = null;
		// printing options
		private bool m_bFitToPage = true;
		private float m_fStatsWidth = 0;
		private float m_fStatsWidth2 = 0;
		// application DPI
		public float m_fDpi = 96f;

		public string m_strTitle1="";
		public string m_strTitle2="";
		private string m_strTitle ="";

		public System.Windows.Forms.ListView listView1=null;
		public System.Windows.Forms.ListView listView2=null;

		private bool secondprint=false;

		public TabPrint()
		{
			m_printDoc.BeginPrint += new PrintEventHandler(OnBeginPrint);
			m_printDoc.PrintPage += new PrintPageEventHandler(OnPrintPage);

			m_setupDlg.Document = m_printDoc;

			m_previewDlg.Document = m_printDoc;

			m_printDlg.Document = m_printDoc;
			// Pages are produced strictly in sequence, so a page range can't be selected.
			m_printDlg.AllowSomePages = false;
		}

		#region Event handlers
		public void PageSetup()
		{
			m_setupDlg.ShowDialog();
		}

		public void PrintPreview()
		{
			m_printDoc.DocumentName = m_strTitle1;
			m_strTitle = m_strTitle1;
            
			m_nPageNumber=1;
			m_ListView=listView1;
			m_nPageNumber=1;
			// Mono's preview and print leave their controller on the document, by which the next print
			// would go to a preview and the next preview to the printer: each puts back the one it found.
			PrintController controller = m_printDoc.PrintController;
			m_previewDlg.ShowDialog();
			m_printDoc.PrintController = controller;
		}

		public void Print()
		{
			PrintController controller = m_printDoc.PrintController;
			if(m_printDlg.ShowDialog() == DialogResult.OK)
			{
				m_printDoc.DocumentName = m_strTitle1;
				m_strTitle = m_strTitle1;
				m_nPageNumber=1;
				m_ListView=listView1;
				m_printDoc.Print();
			}
			m_printDoc.PrintController = controller;
		}
		private void OnBeginPrint(object sender, PrintEventArgs e)
		{
			// Column widths are recomputed at the start of each print or preview, so the current
			// column sizes are used; each starts again from the first list and its title.
			PreparePrint();
		}

		// printing without the list and header
		private void PrintText(object sender, PrintPageEventArgs e)
		{
			RectangleF bounds;
			Graphics graph = e.Graphics;

			// A negative clip origin is taken as the preview pass; margins are rescaled by
			// 100/m_fDpi, e.g. 100 at 96 dpi becomes about 104.2.
			if(graph.VisibleClipBounds.X<0)	// print preview phase
			{
				// convert value
				bounds = (RectangleF)e.MarginBounds;
				bounds = new RectangleF(bounds.X/m_fDpi*100f, bounds.Y/m_fDpi*100f,
					bounds.Width/m_fDpi*100f, bounds.Height/m_fDpi*100f);
			}
			else 
			{
				// Calculate offset from corner of page
				bounds = new RectangleF(e.MarginBounds.Left - (e.PageBounds.Width - 
					graph.VisibleClipBounds.Width) / 2, e.MarginBounds.Top - 
					(e.PageBounds.Height - 
					graph.VisibleClipBounds.Height) / 2, e.MarginBounds.Width, 
					e.MarginBounds.Height);
			}
			// Draw report title
			StringFormat stringFormat = new StringFormat();
			stringFormat.Alignment = StringAlignment.Near;
			graph.DrawString(m_strTitle, Font, Brushes.Black, bounds, stringFormat);
			stringFormat.LineAlignment = StringAlignment.Far;
			// Draw page number
			graph.DrawString("page " + m_nPageNumber.ToString(), Font, Brushes.Black, bounds, stringFormat);
		}

		private void OnPrintPage(object sender, PrintPageEventArgs e)
		{
			// With no lists, only the title and page number are drawn, on a single page.
			if(listView1==null && listView2==null)
			{
				PrintText(sender, e);
				return;
			}
			int nItemsCount = GetItemsCount(m_ListView);
			// When the current list is exhausted, switch once to listView2 and its widths; if that
			// list is empty too, printing ends.
			if(nItemsCount == 0 || m_nStartRow >= nItemsCount)
			{
				if(listView2!=null && !secondprint)
				{
					m_strTitle=m_strTitle2;
					m_nStartRow=0;
					m_ListView=listView2;
					m_fStatsWidth=m_fStatsWidth2;
					m_arColsWidth=m_arColsWidth2;
					secondprint=true;
					nItemsCount = GetItemsCount(m_ListView);
				}
				if(nItemsCount == 0 || m_nStartRow >= nItemsCount)
				{
					e.HasMorePages = false;
					return;
				}
			}
			int nEndCol = 0;
			float xpos = 0;
			float ypos = 0;
			float cellMargin  = 4f;

			float scaleFactor = 1f;
			float rowHeight   = 0;
			float cellWidth   = 0;

			bool pageBreakOccured = false;

			RectangleF bounds;
			Graphics graph = e.Graphics;

			if(graph.VisibleClipBounds.X<0)	// print preview phase
			{
				// convert value
				bounds = (RectangleF)e.MarginBounds;
				bounds = new RectangleF(bounds.X/m_fDpi*100f, bounds.Y/m_fDpi*100f,
					bounds.Width/m_fDpi*100f, bounds.Height/m_fDpi*100f);
			}
			else if(graph.IsVisibleClipEmpty)	// Mono's printer
			{
				// Its graphics has no clip, serves every page and draws text in points whatever the page
				// unit: the page is drawn from its corner in points scaled to hundredths of an inch.
				bounds = e.MarginBounds;
				graph.PageUnit = GraphicsUnit.Point;
				graph.Transform = new System.Drawing.Drawing2D.Matrix(0.72f, 0, 0, 0.72f, 0, 0);
			}
			else 
			{
				// Calculate offset from corner of page
				bounds = new RectangleF(e.MarginBounds.Left - (e.PageBounds.Width - 
					graph.VisibleClipBounds.Width) / 2, e.MarginBounds.Top - 
					(e.PageBounds.Height - 
					graph.VisibleClipBounds.Height) / 2, e.MarginBounds.Width, 
					e.MarginBounds.Height);
			}
			// Shrinks the table area by two font lines at top and bottom, leaving room for the
			// title and page number drawn in bounds. Font must be set before printing because it
			// is read here.
			RectangleF rect = RectangleF.Inflate(bounds, 0, -2 * Font.GetHeight(graph));
      
			// Draw report title
			StringFormat stringFormat = new StringFormat();
			stringFormat.Alignment = StringAlignment.Near;
			graph.DrawString(m_strTitle, Font, Brushes.Black, bounds, stringFormat);
			stringFormat.LineAlignment = StringAlignment.Far;
			// Draw page number
			graph.DrawString("page " + m_nPageNumber.ToString(), Font, Brushes.Black, bounds, stringFormat);
            
			// calculate scaling if for fit page printing
			if (m_nStartCol == 0 && m_bFitToPage && m_fStatsWidth > rect.Width)
				scaleFactor = rect.Width / m_fStatsWidth;

			// adjust rect for scaling
			bounds = new RectangleF(bounds.X / scaleFactor, 
				bounds.Y / scaleFactor, bounds.Width / scaleFactor, bounds.Height / scaleFactor);
			rect = new RectangleF(rect.X / scaleFactor, 
				rect.Y / scaleFactor, rect.Width / scaleFactor, rect.Height / scaleFactor);

			// set scale for the page
			graph.ScaleTransform(scaleFactor, scaleFactor);
			// The page is drawn in the graphics' own unit, a hundredth of an inch on a printer (libgdiplus
			// ignores PageScale), the unit of the width table and of the converted row heights.
			// output columns headers
			nEndCol = 0;
			ypos = rect.Top;
			Brush brushGray = new SolidBrush(Color.LightGray);
			Font fontTitle = new Font(Font, FontStyle.Bold);
			rowHeight = fontTitle.GetHeight(graph)* 3;
			xpos = rect.Left; 
			for(int i=m_nStartCol; i<m_ListView.Columns.Count; i++)
			{
				ColumnHeader colHeader = m_ListView.Columns[i];
                // The width index follows the column index, so m_arColsWidth must be built from
                // the list being printed.
                cellWidth=m_arColsWidth[i];
				if (xpos + cellWidth <= rect.Right)	// still onto the same page
				{
					graph.FillRectangle(brushGray, xpos, ypos, cellWidth, rowHeight);
					graph.DrawRectangle(Pens.Black, xpos, ypos, cellWidth, rowHeight);
					stringFormat = new StringFormat();			
					if (colHeader.TextAlign == HorizontalAlignment.Left)
						stringFormat.Alignment = StringAlignment.Near;
					else if (colHeader.TextAlign == HorizontalAlignment.Right)
						stringFormat.Alignment = StringAlignment.Far;
					else
						stringFormat.Alignment = StringAlignment.Center;
					stringFormat.LineAlignment = StringAlignment.Center;
					stringFormat.FormatFlags = StringFormatFlags.NoWrap;
					stringFormat.Trimming = StringTrimming.EllipsisCharacter;
					// calculate rectangle for cell
					RectangleF rectCell = new RectangleF(xpos + cellMargin, 
						ypos, cellWidth - 1 - 2 * cellMargin, rowHeight);
					graph.DrawString(colHeader.Text, fontTitle, Brushes.Black, rectCell, stringFormat);
					xpos += cellWidth;
				}
				else	// break into more pages
				{
					// Set when not even the first column fits; this keeps the row continuation
					// below from requesting further pages.
					if (i == m_nStartCol)	// one attempt
						pageBreakOccured = true;
					nEndCol = i;
					break;	// stop drawing columns
				}
			}

			// output rows
			ypos += rowHeight;
			int nRow = m_nStartRow;
			bool bEnd = false;
			while(!bEnd && nRow < nItemsCount)
			{
				ListViewItem item = GetItem(nRow, m_ListView);
				// Pixel height is converted to hundredths plus 5 padding, e.g. 17 px at 96 dpi
				// gives about 22.7.
				rowHeight = item.Bounds.Height / m_fDpi * 100f+5;
				if(ypos + rowHeight > rect.Bottom)
				{
					bEnd = true;
				}
				else
				{
					xpos = rect.Left; 
					for(int i=m_nStartCol; i<m_ListView.Columns.Count; i++)
					{
						ColumnHeader colHeader = m_ListView.Columns[i];
                        cellWidth=m_arColsWidth[i];
						if (xpos + cellWidth <= rect.Right)	// still onto the same page
						{
							graph.DrawRectangle(Pens.Black, xpos, ypos, cellWidth, rowHeight);
							stringFormat = new StringFormat();			
							if (colHeader.TextAlign == HorizontalAlignment.Left)
								stringFormat.Alignment = StringAlignment.Near;
							else if (colHeader.TextAlign == HorizontalAlignment.Right)
								stringFormat.Alignment = StringAlignment.Far;
							else
								stringFormat.Alignment = StringAlignment.Center;
							stringFormat.LineAlignment = StringAlignment.Center;
							stringFormat.FormatFlags = StringFormatFlags.NoWrap;
							stringFormat.Trimming = StringTrimming.EllipsisCharacter;
							// calculate rectangle for cell
							string strText = (i == 0) ? item.Text : item.SubItems[i].Text;
							Font font = (i == 0) ? item.Font : item.SubItems[i].Font;
							RectangleF rectCell = new RectangleF(xpos + cellMargin, 
								ypos, cellWidth - 1 - 2 * cellMargin, rowHeight);
							graph.DrawString(strText, font, Brushes.Black, rectCell, stringFormat);

							xpos += cellWidth;
						}
						else	// break into more pages
						{
							nEndCol = i;
							break;	// stop drawing columns
						}
					}
					ypos += rowHeight;
					++nRow;
				}
			}
			// set starting row and col for next page
			if (nEndCol == 0)
				m_nStartRow = nRow;
			m_nStartCol = nEndCol;

			// set page number for next page
			m_nPageNumber++;

			// && binds tighter than ||, so a pending column continuation always requests another
			// page.
			e.HasMorePages = !pageBreakOccured && m_nStartRow > 0 && m_nStartRow < nItemsCount || m_nStartCol > 0;
			// Forces one more page while the second list is still unprinted; the switch to it
			// happens at the top of the next call.
			if(!secondprint && listView2!=null && listView2.Items.Count>0)
			{
				e.HasMorePages=true;
			}
			// Resetting here lets the next print or preview start again from page 1.
			if(!e.HasMorePages)	// reset, no page will be printed
			{
				m_nPageNumber = 1;
				m_nStartRow = 0;
				m_nStartCol = 0;
			}
			brushGray.Dispose();
			fontTitle.Dispose();
            
		}
		#endregion

		private int GetItemsCount(System.Windows.Forms.ListView Statsvw)
		{
				return Statsvw.Items.Count;		
		}
		private ListViewItem GetItem(int index,System.Windows.Forms.ListView Statsvw )
		{
				return Statsvw.Items[index];		
		}
		private void PreparePrint()
		{
			if(listView1!=null)
			{
				m_fStatsWidth = 0;
				m_arColsWidth = new float[listView1.Columns.Count];
				secondprint=false;
				m_ListView=listView1;
				m_strTitle=m_strTitle1;

				for (int i=0; i<listView1.Columns.Count; i++)
				{
					ColumnHeader ch = listView1.Columns[i];
					// add 1 unit space between columns
					float cellWidth = ch.Width / m_fDpi * 100f + 1f;	// in hundredths of an inch
					m_fStatsWidth += cellWidth;
					m_arColsWidth[i] = cellWidth;		// store column size
				}
				// add space for margins
				m_fStatsWidth += 1f;
			}
			if(listView2!=null)
			{
				m_fStatsWidth2 = 0;
				m_arColsWidth2 = new float[listView2.Columns.Count];

				for (int i=0; i<listView2.Columns.Count; i++)
				{
					ColumnHeader ch = listView2.Columns[i];
					// add 1 unit space between columns
					float cellWidth = ch.Width / m_fDpi * 100f + 1f;	// in hundredths of an inch
					m_fStatsWidth2 += cellWidth;
					m_arColsWidth2[i] = cellWidth;		// store column size
				}
				// add space for margins
				m_fStatsWidth2 += 1f;
			}
		}
	}
}
