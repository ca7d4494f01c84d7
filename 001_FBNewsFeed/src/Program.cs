/*
 * Runs frmFbLogin as the main form, but only when ProcessChecker.IsOnlyProcess returns true for
 * the given name; otherwise Main returns and no window is shown.
 */
using System;
using System.Windows.Forms;

namespace FBNewsFeed
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            try
            {
                if (ProcessChecker.IsOnlyProcess("PRISATRO Desktop Widget"))
                {
                    Application.EnableVisualStyles();
                    Application.SetCompatibleTextRenderingDefault(false);
                    Application.Run(new frmFbLogin());
                }
            }
            catch (Exception ex)
            {
                // An exception thrown by the check or out of Application.Run is shown here as a
                // bare message box.
                MessageBox.Show(ex.Message);
            }
        }
    }
}
