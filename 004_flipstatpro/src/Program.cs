using System;
using System.Windows.Forms;

namespace flipstatpro {
  static class Program {
    /// <summary>
    /// The main entry point for the application.
    /// </summary>
    [STAThread]
    static void Main() {
      // Must run before any form is created for visual styles to apply.
      Application.EnableVisualStyles();
      Application.SetCompatibleTextRenderingDefault(false);
      Application.Run(new ui.frmApp());
    }
  }
}
