/*
 * Runs fixed schema-changing SQL statements against one database whose connection string is set at
 * construction. Each method passes one statement to a shared command helper, along with the
 * caller's log string by reference, and returns the helper's bool result.
 */
using System.Data.SqlClient;
using System.Windows;

namespace CydaTo
{
    public class clsMain
    {
        private string m_strConnectionString = "";

        public clsMain(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }
        ~clsMain()
        {
        }



        /// <summary>
        /// Drops the entire [dbo].[User] table, not just its rows.
        /// </summary>
        public bool DeleteAllUsersFromUserTbl(ref string strLog)
        {
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "drop table [dbo].[User]", ref strLog, "");
        }

        public bool DeleteAllConstraintFromCompanyPersonTbl(ref string strLog)
        {
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "Alter table [dbo].[tblIMS_CompanyPerson] drop [DF_tblIMS_CompanyPerson_bDelete]", ref strLog, "");
        }

        public bool RenameCompanyPersonTbl(ref string strLog)
        {
            // The rename statement is built by a helper from the old and new table names.
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, BRADATEC.clsGenerateScript.GenerateRenameScript("tblIMS_CompanyPerson", "tblIMS_CompanyPersonVer6"), ref strLog, "");
        }
    }
}
