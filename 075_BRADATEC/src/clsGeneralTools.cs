/*
 * Static helpers for running SQL through System.Data.SqlClient and for making record ids. Each
 * data method first passes its connection string through GetNewSqlConnectionString, which may swap
 * the target database, and then runs the statement. Failures are reported by returning false and
 * writing the exception message into the caller's strExceptionLog. On success that string is left
 * untouched.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace BRADATEC
{
    public class clsGeneralTools
    {
        /// <summary>
        /// Runs a statement that returns no rows, on a new connection of its own. The inner catch
        /// handles errors from the statement itself and closes the connection before returning
        /// false. The outer catch handles errors from building or opening the connection.
        /// </summary>
        public static bool ExecuteCommand(string strConnectionString, string strCommand, ref string strExceptionLog, string strDatabaseNameConnection = "")
        {
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.Connection = new SqlConnection(GetNewSqlConnectionString(strConnectionString, strDatabaseNameConnection));
                cmd.Connection.Open();
                cmd.CommandText = strCommand;

                try
                {
                    cmd.ExecuteNonQuery();
                }
                catch (Exception e)
                {
                    cmd.Connection.Close();
                    strExceptionLog = e.Message;
                    return false;
                }
                cmd.Connection.Close();
                return true;

            }
            catch (Exception e) 
            {
                strExceptionLog = e.Message;
                return false;
            }
        }

        /// <summary>
        /// SqlDataAdapter opens and closes its own connection during Fill, so no explicit Open is
        /// needed. Results are added to the caller's ds, so a null ds makes Fill throw and the
        /// method returns false from the catch.
        /// </summary>
        public static bool FillDataSet(string strConnctionString, string strSelect, ref DataSet ds, ref string strExceptionLog, string strDatabaseNameConnection = "")
        {
            try
            {
                SqlDataAdapter adpt = new SqlDataAdapter(strSelect, GetNewSqlConnectionString(strConnctionString, strDatabaseNameConnection));
                adpt.Fill(ds);
                return true;
            }
            catch (Exception e)
            {
                strExceptionLog = e.Message;
                return false;
            }
        }

        /// <summary>
        /// Works the same way as FillDataSet, but fills a single DataTable instead of a DataSet.
        /// </summary>
        public static bool FillDataTable(string strConnctionString, string strSelect, ref DataTable dt, ref string strExceptionLog, string strDatabaseNameConnection = "")
        {
            try
            {
                SqlDataAdapter adpt = new SqlDataAdapter(strSelect, GetNewSqlConnectionString(strConnctionString, strDatabaseNameConnection));
                adpt.Fill(dt);
                return true;
            }
            catch (Exception e)
            {
                strExceptionLog = e.Message;
                return false;
            }
        }

        /// <summary>
        /// Rebuilds the connection string one setting at a time, keeping their order and ending
        /// each with ';'. For example, "Server=s;Initial Catalog=A;User Id=u" with strNewDatabase
        /// "B" gives "Server=s;Initial Catalog=B;User Id=u;". With "master" the catalog setting is
        /// dropped, giving "Server=s;User Id=u;". An empty strNewDatabase returns the input
        /// unchanged.
        /// </summary>
        protected static string GetNewSqlConnectionString(string strOldConnectionString, string strNewDatabase)
        {
            if (strNewDatabase == "")
            {
                return strOldConnectionString;
            }
            else
            {
                string strNewConnectionString = "";
                bool blnCatalogSet = false;
                string[] arrStrSetting = strOldConnectionString.Split(';');
                foreach (string strSetting in arrStrSetting)
                {
                    // Empty pieces, such as the one after a trailing ';', are skipped so that no
                    // ";;" appears in the result.
                    if (strSetting.Trim().Length == 0) continue;
                    else
                    {
                        // Any setting containing "initial" or keyed "Database" is replaced, matched
                        // case-insensitively; a string with no such setting gets the catalog appended.
                        if (strSetting.ToLower().Contains("initial") || strSetting.Split('=')[0].Trim().ToLower() == "database")
                        {
                            blnCatalogSet = true;
                            if (strNewDatabase.ToLower() == "master")
                            {
                                //do nothing
                            }
                            else
                            {
                                strNewConnectionString = strNewConnectionString + "Initial Catalog=" + strNewDatabase + ";";
                            }
                        }
                        else
                        {
                            strNewConnectionString = strNewConnectionString + strSetting + ";";
                        }
                    }
                }
                // Adds the catalog when the input had no catalog setting to replace, except for
                // "master", which is never written out.
                if (!blnCatalogSet && strNewDatabase.ToLower() != "master")
                {
                    strNewConnectionString = strNewConnectionString + "Initial Catalog=" + strNewDatabase + ";";
                }
                return strNewConnectionString;
            }
        }

        public static string CreateGuid()
        {
            Guid MyGuid = new Guid("dddddddd-dddd-dddd-dddd-dddddddddddd");
            // Returns a new random GUID in its hyphenated 36-character text form.
            MyGuid = Guid.NewGuid();
            return MyGuid.ToString();
        }
    }
}
