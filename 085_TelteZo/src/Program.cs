/*
 * Starts the desktop application with a fixed connection string, user id and password. The
 * comments form is run only if its constructor left it undisposed, which happens only when the
 * credential check passed.
 */
using System;
using System.Windows.Forms;
using TelteZo;


namespace TelteZo
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            string connectionString = "server = sqlserver; uid = sa; pwd =<password>; Database = ElriRix";
            int user = 39955;
            string password = "<password>";
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            FormDynamicComments myForm1 = new FormDynamicComments(connectionString, user, password);
            if (!myForm1.IsDisposed)
            {
                Application.Run(myForm1);
            }
        }
    }
}
