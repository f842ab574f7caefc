/*
 * A ListView that handles WM_SETCURSOR itself. On that message it sets Cursor.Current to the
 * control's Cursor property and does not pass the message on, so ListView's own cursor choice is
 * skipped. Every other message goes to the base ListView.
 */
using System.Windows.Forms;
using System.ComponentModel;
using System;
using System.Runtime.InteropServices;

namespace MassiveKeywordListBuilder.Util {

	public class ListViewCursorEx : System.Windows.Forms.ListView {

	    [DllImport("User32.dll", CharSet = CharSet.Auto, SetLastError = true)]
		public static extern IntPtr SetCursor(IntPtr hCursor);

		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Designer constructor: it registers the control with the given container so that the
		/// container disposes of it.
		/// </summary>
		public ListViewCursorEx(System.ComponentModel.IContainer container) {
			container.Add(this);
			InitializeComponent();
		}

		protected override void WndProc(ref Message message) {
			const int WM_SETCURSOR = 0x0020;

			switch(message.Msg) {
				case WM_SETCURSOR:
					Cursor.Current = this.Cursor;
					break;
				default:
					base.WndProc(ref message);
					break;
			}
		}

		public ListViewCursorEx() {
			InitializeComponent();
		}

		protected override void Dispose(bool disposing) {
			if(disposing) {
				if(components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}


		private void InitializeComponent() {
			components = new System.ComponentModel.Container();
		}
	}
}
