/*
 * Dialog for editing the exclude list of keywords held in the exlstorage of whichever parent form
 * opened it. Each constructor stores one parent and fills the checkbox list from that storage's
 * values. Add, Change and Delete write straight to that storage and then update the list view, so
 * the two always match and closing the dialog needs no save step. Typed keywords are normalized to
 * lowercase words separated by single spaces before any lookup.
 */
namespace MassiveKeywordListBuilder
{
	using System;
	using System.Drawing;
	using System.Diagnostics;
	using System.ComponentModel;
	using System.Windows.Forms;
	using System.Text.RegularExpressions;

	using MassiveKeywordListBuilder;
	using MassiveKeywordListBuilder.Util;
	using MassiveKeywordListBuilder.Comparers;
	using MassiveKeywordListBuilder.Storages;

	public class KNExcludeFilter : System.Windows.Forms.Form
	{
		private System.Windows.Forms.PictureBox pictureBox8;
		private System.Windows.Forms.TextBox keywT;
		private System.Windows.Forms.Button deleteB;
		public MassiveKeywordListBuilder.Util.ListViewCursorEx keywLV;
		private System.Windows.Forms.ColumnHeader columnHeader24;
		private System.Windows.Forms.Button uncheckAllB;
		private System.Windows.Forms.Button checkAllB;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// Shared by the list view as its item sorter; ColumnClick changes its column and order and
		/// then calls Sort.
		/// </summary>
		private MassiveKeywordListBuilder.Comparers.ListViewColumnSorter lvwColumnSorter;
		private System.Windows.Forms.Button saveListB;
		public System.Windows.Forms.CheckBox usedefaultexcludeCB;
		private System.Windows.Forms.LinkLabel linkLabel1;
		/// <summary>
		/// Only one of densityform and mainlform is set, depending on which constructor ran, so
		/// each storage edit below goes to one storage only.
		/// </summary>
		private KNKWDensity densityform;
		private System.Windows.Forms.Button changeB;
		private System.Windows.Forms.Button addB;
		private KNMassiveKWList mainlform;

		public KNExcludeFilter(KNKWDensity parentform)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			densityform = parentform;
			lvwColumnSorter = new ListViewColumnSorter();
			keywLV.ListViewItemSorter = lvwColumnSorter;


			foreach(string str in densityform.exlstorage.exclList.Values)
			{
				keywLV.Items.Add(str);
			}
			// Every loaded keyword starts checked, so pressing Delete Checked right away empties
			// the whole exclude list.
			checkAllB_Click(null, null);
		}

		public KNExcludeFilter(KNMassiveKWList parentform)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			mainlform = parentform;
			lvwColumnSorter = new ListViewColumnSorter();
			keywLV.ListViewItemSorter = lvwColumnSorter;


			foreach(string str in mainlform.exlstorage.exclList.Values)
			{
				keywLV.Items.Add(str);
			}
			checkAllB_Click(null, null);
		}


		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(KNExcludeFilter));
			this.pictureBox8 = new System.Windows.Forms.PictureBox();
			this.changeB = new System.Windows.Forms.Button();
			this.addB = new System.Windows.Forms.Button();
			this.keywT = new System.Windows.Forms.TextBox();
			this.deleteB = new System.Windows.Forms.Button();
			this.keywLV = new MassiveKeywordListBuilder.Util.ListViewCursorEx();
			this.columnHeader24 = new System.Windows.Forms.ColumnHeader();
			this.uncheckAllB = new System.Windows.Forms.Button();
			this.checkAllB = new System.Windows.Forms.Button();
			this.saveListB = new System.Windows.Forms.Button();
			this.usedefaultexcludeCB = new System.Windows.Forms.CheckBox();
			this.linkLabel1 = new System.Windows.Forms.LinkLabel();
			this.SuspendLayout();
			// 
			// pictureBox8
			// 
			this.pictureBox8.Cursor = System.Windows.Forms.Cursors.Hand;
			this.pictureBox8.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox8.Image")));
			this.pictureBox8.Location = new System.Drawing.Point(400, 8);
			this.pictureBox8.Name = "pictureBox8";
			this.pictureBox8.Size = new System.Drawing.Size(24, 24);
			this.pictureBox8.TabIndex = 64;
			this.pictureBox8.TabStop = false;
			this.pictureBox8.Click += new System.EventHandler(this.pictureBox8_Click);
			// 
			// changeB
			// 
			this.changeB.Location = new System.Drawing.Point(288, 8);
			this.changeB.Name = "changeB";
			this.changeB.Size = new System.Drawing.Size(104, 23);
			this.changeB.TabIndex = 63;
			this.changeB.Text = "Change Keyword";
			this.changeB.Click += new System.EventHandler(this.changeB_Click);
			// 
			// addB
			// 
			this.addB.Location = new System.Drawing.Point(200, 8);
			this.addB.Name = "addB";
			this.addB.Size = new System.Drawing.Size(80, 23);
			this.addB.TabIndex = 62;
			this.addB.Text = "Add Keyword";
			this.addB.Click += new System.EventHandler(this.addB_Click);
			// 
			// keywT
			// 
			this.keywT.Location = new System.Drawing.Point(8, 8);
			this.keywT.Name = "keywT";
			this.keywT.Size = new System.Drawing.Size(184, 20);
			this.keywT.TabIndex = 61;
			this.keywT.Text = "";
			// 
			// deleteB
			// 
			this.deleteB.Location = new System.Drawing.Point(160, 296);
			this.deleteB.Name = "deleteB";
			this.deleteB.Size = new System.Drawing.Size(96, 23);
			this.deleteB.TabIndex = 59;
			this.deleteB.Text = "Delete Checked";
			this.deleteB.Click += new System.EventHandler(this.deleteB_Click);
			// 
			// keywLV
			// 
			this.keywLV.CheckBoxes = true;
			this.keywLV.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
																					  this.columnHeader24});
			this.keywLV.FullRowSelect = true;
			this.keywLV.GridLines = true;
			this.keywLV.HoverSelection = true;
			this.keywLV.Location = new System.Drawing.Point(0, 56);
			this.keywLV.MultiSelect = false;
			this.keywLV.Name = "keywLV";
			this.keywLV.Size = new System.Drawing.Size(424, 232);
			this.keywLV.Sorting = System.Windows.Forms.SortOrder.Ascending;
			this.keywLV.TabIndex = 58;
			this.keywLV.View = System.Windows.Forms.View.Details;
			this.keywLV.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.keywLV_ColumnClick);
			this.keywLV.SelectedIndexChanged += new System.EventHandler(this.keywLV_SelectedIndexChanged);
			// 
			// columnHeader24
			// 
			this.columnHeader24.Text = "Keyword";
			this.columnHeader24.Width = 407;
			// 
			// uncheckAllB
			// 
			this.uncheckAllB.Location = new System.Drawing.Point(80, 296);
			this.uncheckAllB.Name = "uncheckAllB";
			this.uncheckAllB.Size = new System.Drawing.Size(72, 23);
			this.uncheckAllB.TabIndex = 57;
			this.uncheckAllB.Text = "Uncheck All";
			this.uncheckAllB.Click += new System.EventHandler(this.uncheckAllB_Click);
			// 
			// checkAllB
			// 
			this.checkAllB.Location = new System.Drawing.Point(8, 296);
			this.checkAllB.Name = "checkAllB";
			this.checkAllB.Size = new System.Drawing.Size(64, 23);
			this.checkAllB.TabIndex = 56;
			this.checkAllB.Text = "Check All";
			this.checkAllB.Click += new System.EventHandler(this.checkAllB_Click);
			// 
			// saveListB
			// 
			this.saveListB.Location = new System.Drawing.Point(352, 296);
			this.saveListB.Name = "saveListB";
			this.saveListB.Size = new System.Drawing.Size(64, 23);
			this.saveListB.TabIndex = 65;
			this.saveListB.Text = "Close";
			this.saveListB.Click += new System.EventHandler(this.saveListB_Click);
			// 
			// usedefaultexcludeCB
			// 
			this.usedefaultexcludeCB.Location = new System.Drawing.Point(8, 32);
			this.usedefaultexcludeCB.Name = "usedefaultexcludeCB";
			this.usedefaultexcludeCB.Size = new System.Drawing.Size(24, 16);
			this.usedefaultexcludeCB.TabIndex = 66;
			// 
			// linkLabel1
			// 
			this.linkLabel1.Cursor = System.Windows.Forms.Cursors.Hand;
			this.linkLabel1.Location = new System.Drawing.Point(24, 32);
			this.linkLabel1.Name = "linkLabel1";
			this.linkLabel1.Size = new System.Drawing.Size(176, 16);
			this.linkLabel1.TabIndex = 67;
			this.linkLabel1.TabStop = true;
			this.linkLabel1.Text = "use program default Exclude List";
			this.linkLabel1.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkLabel1_LinkClicked);
			// 
			// KNExcludeFilter
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(426, 327);
			this.Controls.Add(this.linkLabel1);
			this.Controls.Add(this.usedefaultexcludeCB);
			this.Controls.Add(this.saveListB);
			this.Controls.Add(this.pictureBox8);
			this.Controls.Add(this.changeB);
			this.Controls.Add(this.addB);
			this.Controls.Add(this.keywT);
			this.Controls.Add(this.deleteB);
			this.Controls.Add(this.keywLV);
			this.Controls.Add(this.uncheckAllB);
			this.Controls.Add(this.checkAllB);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.Name = "KNExcludeFilter";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Exclude Filter";
			this.ResumeLayout(false);
		}
		#endregion

		private void deleteB_Click(object sender, System.EventArgs e)
		{
			// Always takes the first checked index and re-reads the collection after each removal,
			// because removing an item shifts the indices of the rest.
			while(keywLV.CheckedIndices.Count>0)
			{
				string text = keywLV.Items[keywLV.CheckedIndices[0]].Text;
				if(densityform!=null)
					densityform.exlstorage.exclList.Remove(text);
				if(mainlform!=null)
					mainlform.exlstorage.exclList.Remove(text);
				// The item is removed from the view after the storage, since the text used as the
				// storage key is read from the item first.
				keywLV.Items.RemoveAt(keywLV.CheckedIndices[0]);
			}
		}

		private void keywLV_ColumnClick(object sender, System.Windows.Forms.ColumnClickEventArgs e)
		{
			// Clicking the current sort column flips its order; clicking any other column sorts by
			// it ascending.
			if (e.Column == lvwColumnSorter.SortColumn) 
			{ 
				// Reverse the current sort direction for this column.
				if (lvwColumnSorter.Order == SortOrder.Ascending) 
				{ 
					lvwColumnSorter.Order = SortOrder.Descending; 
				} 
				else 
				{ 
					lvwColumnSorter.Order = SortOrder.Ascending; 
				} 
			} 
			else 
			{ 
				lvwColumnSorter.SortColumn = e.Column; 
				lvwColumnSorter.Order = SortOrder.Ascending; 
			} 

			// Perform the sort with these new sort options.
			keywLV.Sort(); 
		}

		private void keywLV_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Copies the selected keyword into the text box so Change can edit it; with
			// HoverSelection on, merely hovering over a row does this.
			if(keywLV.SelectedIndices.Count>0)
				keywT.Text = keywLV.SelectedItems[0].Text;
		}

		private void checkAllB_Click(object sender, System.EventArgs e)
		{
			for(int i = 0; i<keywLV.Items.Count; i++)
			{
				keywLV.Items[i].Checked = true;
			}
		}

		private void uncheckAllB_Click(object sender, System.EventArgs e)
		{
			for(int i = 0; i<keywLV.Items.Count; i++)
			{
				keywLV.Items[i].Checked = false;
			}
		}

		private void pictureBox8_Click(object sender, System.EventArgs e)
		{
			// Opens the help page in the browser path returned by UtilStore.
			Process.Start(new UtilStore().GetDefaultBrowserPath(), "http://www.keywordhelp.example/help/excludefilter.htm");
		}

		private void saveListB_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void linkLabel1_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			// Opens stop_words.txt from the application folder through the shell's file
			// association.
			Process.Start(new UtilStore().GetApplicationPath()+"stop_words.txt");
		}

		private void addB_Click(object sender, System.EventArgs e)
		{

			Regex nonword = new Regex(@"[^\w]+");
			Regex spaces = new Regex(@"\s+");

			// Lowercases, turns each run of non-word characters into one space, and trims, e.g. "
			// Hello, World! " gives "hello world"; underscores and digits are kept.
			string str = spaces.Replace(nonword.Replace(keywT.Text.ToLower(), @" "), @" ").Trim();

			if(str!="")
			{
				// A null lookup is taken to mean the keyword is not stored yet, so duplicates are
				// silently ignored here.
				if((densityform!=null)&&(densityform.exlstorage.exclList[str]==null))
				{
					densityform.exlstorage.exclList.Add(str, str);
					keywLV.Items.Add(str);
				}

				if((mainlform!=null)&&(mainlform.exlstorage.exclList[str]==null))
				{
					mainlform.exlstorage.exclList.Add(str, str);
					keywLV.Items.Add(str);
				}
			}
		}

		private void changeB_Click(object sender, System.EventArgs e)
		{
			if(keywLV.SelectedIndices.Count>0)
			{
				Regex nonword = new Regex(@"[^\w]+");
				Regex spaces = new Regex(@"\s+");

				// Uses the same normalization as Add, so an edited keyword is stored in the same
				// form.
				string str = spaces.Replace(nonword.Replace(keywT.Text.ToLower(), @" "), @" ").Trim();

				if(str!="")
				{
					if(densityform!=null)
					{
						// If the new text is already a key, including when it is unchanged from
						// the selected item, the edit is refused with an error box.
						if(densityform.exlstorage.exclList[str]==null)
						{
							// The old key is the selected item's text, removed before the new key
							// is added and the item renamed.
							densityform.exlstorage.exclList.Remove(keywLV.SelectedItems[0].Text);
							densityform.exlstorage.exclList.Add(str, str);

							keywLV.SelectedItems[0].Text = str;
						}
						else
						{
							MessageBox.Show(this, "Keyword already in list.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
						}
					}

					if(mainlform!=null)
					{
						if(mainlform.exlstorage.exclList[str]==null)
						{
							mainlform.exlstorage.exclList.Remove(keywLV.SelectedItems[0].Text);
							mainlform.exlstorage.exclList.Add(str, str);

							keywLV.SelectedItems[0].Text = str;
						}
						else
						{
							MessageBox.Show(this, "Keyword already in list.", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
						}
					}
				}			

			}

		}
	}
}
