/*
 * Starts the Windows Forms application: enables visual styles, builds FormStoreFacture with the
 * connection string, a fixed number and the stored password value, and runs it only if the form
 * was not disposed during construction.
 */
using System;
using System.Windows.Forms;

namespace NordaVex
{
    static class Program
    {
        public static string Con = @"server=dbserver.example;uid=sa;pwd=<DB_PASSWORD>;Database=ElriRix";
        public static string Pass = @"<ENCRYPTED_PASSWORD>";
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            FormStoreFacture frm = new FormStoreFacture(Con, 39955, Pass);
            if (!frm.IsDisposed)
            {
                Application.Run(frm);
            }
        }
    }
}
