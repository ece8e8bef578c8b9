/*
 * Runs the finance form as a standalone program, giving it fixed connection, user, password and
 * query values and an empty form number.
 */
using System;
using System.Windows.Forms;

namespace NorreMex
{
    static class Program
    {

        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            string sConnectionString = "server = sqlserver; uid = sa; pwd = <password>; Database = ElriRix";
            int iUsreID = 39955;
            string sPassword = "<password>";
            string strQuery = "insert INto tblSTORE_FinanceForm (IsDone,CPID)values (0,45823)";


            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            FormFinance objFormFinance = new FormFinance(sConnectionString, iUsreID, sPassword, strQuery, "");

            // If the form was disposed while it was being constructed, Application.Run is skipped,
            // because running a disposed form throws.
            if (!objFormFinance.IsDisposed)
            {
                Application.Run(objFormFinance);
            }
        }
    }
}
