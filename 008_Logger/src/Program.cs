using System;
using System.Windows.Forms;

namespace Logger
{
    static class Program
    {
        // ==========================================================================
        /// <summary>
        /// The main entry point for the application. STAThread because the form uses the clipboard.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new Logger());
        }
    }
}
