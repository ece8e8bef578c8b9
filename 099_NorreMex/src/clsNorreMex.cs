/*
 * Opens the finance form for a calling program: HighLevelDll passes its five arguments unchanged
 * to clsNorreMex, which shows the form and returns 0.
 */
using System.Windows.Forms;
using DevComponents.DotNetBar;
using System.Data.SqlClient;

namespace NorreMex
{
    public class clsNorreMex
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword, string strQuery, string strFormNum )
        {


          

            FormFinance objFormFinance = new FormFinance(sConnectionString, iUsreID, sPassword, strQuery, strFormNum);
            // Show opens the form without blocking and returns at once, so the form stays
            // responsive only if the caller's thread runs a message loop.
            objFormFinance.Show();


            return 0;
        }
    }

    public class HighLevelDll
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword, string strQuery, string strFormNum)
        {


            clsNorreMex objHighLevelDll = new clsNorreMex();

           return  objHighLevelDll.Main(sConnectionString, iUsreID, sPassword, strQuery, strFormNum);

                      
        }
    }
}
