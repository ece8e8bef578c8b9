/*
 * Maps rows of the licence table to clsLicenceTbl objects and builds the SQL text that reads,
 * adds, changes and deletes them. Methods in the first region run each statement once through
 * clsGeneralTools with the given connection string. The _Remote methods send their statement
 * through the private ExecuteQuery_Remote or ExecuteNonQuery_Remote helpers and call again, up to
 * five times, until the result is above -1. Caller strings pass through EscapeSql before they are
 * quoted into the SQL. Reads left-join the company-person and sell-facture tables so each object
 * also carries a company name and a factor number, and write methods report only a success flag,
 * with messages collected in the ref strLog string.
 */
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
namespace TFLicenceGeneralTools
{
    public partial class clsSql
    {
        /// <summary>
        /// Holds one licence row in public fields; the static methods below are called without an
        /// instance and return lists of new instances built from query results.
        /// </summary>
        public class clsLicenceTbl
        {
            /// <summary>
            /// Placed inside [dbo].[...] by most queries here, although Search spells the table
            /// name out as a literal, so a rename has to touch both.
            /// </summary>
            public const string m_cTableName = "TF_Licence";

            public string m_strTFId;
            /// <summary>
            /// Read from the MachineCode column; the add, update and search methods work on the
            /// same column.
            /// </summary>
            public string m_strMahineCode;
            public string m_strLicenceCode;
            /// <summary>
            /// Read from numeric text, where zero gives false and any other number gives true;
            /// UpdateLock and UpdateBlock write them back as the bare literals 1 and 0.
            /// </summary>
            public bool m_bLock;
            public bool m_bBlock;
            /// <summary>
            /// Normally one of the three acceptance constants below, but the update methods write
            /// whatever int they are given, with no range check.
            /// </summary>
            public int m_iAcceptance;
            public string m_strDescription;
            /// <summary>
            /// These two hold the CompanyPersonPointer and FactorPointer columns; an empty string
            /// means the column was NULL, and AddLicence also treats an empty string as "leave the
            /// column out".
            /// </summary>
            public string m_strCompanyPersonId;
            /// <summary>
            /// Filled only from the CompanyPersonName and FactorNo aliases that the joined queries
            /// produce, not from columns of the licence table; they stay empty when the join finds
            /// no match.
            /// </summary>
            public string m_strCompanyPersonName;
            public string m_strFactorId;
            public string m_strFactorNo;


            /// <summary>
            /// Values stored in the Acceptance column: 0 none, 1 yes, 2 no.
            /// </summary>
            public const int m_cAcceptaneNone = 0;
            public const int m_cAcceptaneYes = 1;
            public const int m_cAcceptaneNo = 2;
            

            public clsLicenceTbl() { }

            /// <summary>
            /// Copies each parameter into its field; bLock comes before bBlock in the parameter
            /// list, so swapping those two arguments at a call site is not caught by the compiler.
            /// </summary>
            public clsLicenceTbl(string strId, string strMachineCode, string strLicenceCode, bool bLock, bool bBlock, int iAcceptance,
                                       string strDescription, string strCompanyPersonId, string strCompanyPersonName, string strFactorId, string strFactorNo)
            {
                m_strTFId = strId;
                m_strMahineCode = strMachineCode;
                m_strLicenceCode = strLicenceCode;
                m_bBlock = bBlock;
                m_bLock = bLock;
                m_iAcceptance = iAcceptance;
                m_strDescription = strDescription;
                m_strCompanyPersonId = strCompanyPersonId;
                m_strCompanyPersonName = strCompanyPersonName;
                m_strFactorId = strFactorId;
                m_strFactorNo = strFactorNo;
            }


            /// <summary>
            /// Column names of the licence table. The queries in this class write column names as
            /// literals rather than using these constants, so a column rename has to be made in
            /// both places.
            /// </summary>
            public class clsTblColumn
            {
                public const string m_cId = "TF_Id";
                public const string m_cMachineCode = "MachineCode";
                public const string m_cLicenceCode = "LicenceCode";
                public const string m_cBlock = "Block";
                public const string m_cLock = "Lock";
                public const string m_cAcceptance = "Acceptance";
                public const string m_cDescription = "Description";
                public const string m_cCompanyPersonPointer = "CompanyPersonPointer";
                public const string m_cCompanyPersonName = "CompanyPersonName";
                public const string m_cFactorPointer = "FactorPointer";
                public const string m_cFactorNo = "FactorNo";
            }

            #region Local(Onlien)
            /// <summary>
            /// Deletes by TF_Id; an id that matches nothing changes no rows, and the returned flag
            /// is whatever clsGeneralTools.ExecuteCommand reports for that.
            /// </summary>
            public static bool DeleteLicence(string strConnectionString, string strId, ref string strLog)
            {

                string strQuery = "delete from [dbo].[" + m_cTableName + "] where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// Inserts a row without a TF_Id, Lock, Block or Acceptance value, so those are left to
            /// the database. AddLicence_Remote differs by creating its own id with CreateGuid.
            /// </summary>
            public static bool AddLicence(string strConnectionString, string strMachineCode, string strLicenceCode,
                                          string strDescription, string strCompanyPersonId, string strFactorId, ref string strLog)
            {              
                string strColumns = "MachineCode, LicenceCode, Description";
                string strValues = "'" + EscapeSql(strMachineCode) + "', '" + EscapeSql(strLicenceCode) + "', '" + EscapeSql(strDescription) + "'";
                // An empty id drops both its column and its value, so the two lists stay aligned.
                // For example, an empty company id and a factor id of 42 give the columns
                // "MachineCode, LicenceCode, Description, FactorPointer" and a fourth value of
                // '42'. A null id throws on .Length, so callers must pass an empty string.
                strColumns += (strCompanyPersonId.Length == 0 ? "" : ", CompanyPersonPointer");
                strValues += (strCompanyPersonId.Length == 0 ? "" : ", '" + EscapeSql(strCompanyPersonId) + "'");
                strColumns += (strFactorId.Length == 0 ? "" : ", FactorPointer");
                strValues += (strFactorId.Length == 0 ? "" : ", '" + EscapeSql(strFactorId) + "'");

                string strQuery = "insert into [dbo].[" + m_cTableName + "] (" + strColumns + ") values (" + strValues + ")";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// This method and each single-column update after it match on TF_Id; an unknown id
            /// updates nothing.
            /// </summary>
            public static bool UpdateLicence(string strConnectionString, string strId, string strLicenceCode, ref string strLog)
            {
                
                string strQuery = " update [dbo].[" + m_cTableName + "] set LicenceCode='" + EscapeSql(strLicenceCode) + "'  where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateMachineCode(string strConnectionString, string strId, string strMachineCode, ref string strLog)
            {
                
                string strQuery = " update [dbo].[" + m_cTableName + "] set MachineCode='" + EscapeSql(strMachineCode) + "'  where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateDescription(string strConnectionString, string strId, string strDescription, ref string strLog)
            {
                

                string strQuery = "update [dbo].[" + m_cTableName + "] set Description='" + EscapeSql(strDescription) + "' where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateCompanyPersonId(string strConnectionString, string strId, string strCompanyPersonId, ref string strLog)
            {                

                string strQuery = "update [dbo].[" + m_cTableName + "] set CompanyPersonPointer='" + EscapeSql(strCompanyPersonId) + "' where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateFactorId(string strConnectionString, string strId, string strFactorId, ref string strLog)
            {                

                string strQuery = "update [dbo].[" + m_cTableName + "] set FactorPointer='" + EscapeSql(strFactorId) + "' where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateLock(string strConnectionString, string strId, bool bLock, ref string strLog)
            {               

                // The bool becomes an unquoted 1 or 0, matching how the read methods turn non-zero
                // into true.
                string strQuery = "update [dbo].[" + m_cTableName + "] set Lock=" + (bLock ? "1" : "0") + " where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateBlock(string strConnectionString, string strId, bool bBlock, ref string strLog)
            {                

                string strQuery = "update [dbo].[" + m_cTableName + "] set Block=" + (bBlock ? "1" : "0") + " where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            public static bool UpdateAcceptance(string strConnectionString, string strId, int iAcceptance, ref string strLog)
            {                
                // The int is written as its decimal text, so for example -1 gives "Acceptance=-1";
                // nothing limits it to the three constants.
                string strQuery = "update [dbo].[" + m_cTableName + "] set Acceptance=" + iAcceptance.ToString() + " where TF_Id='" + EscapeSql(strId) + "'";
                return clsGeneralTools.ExecuteCommand(strConnectionString, strQuery, ref strLog);
            }

            /// <summary>
            /// Loads every licence row with its joined names. The result of FillDataTable is not
            /// checked, so a failed fill shows up only in strLog and through whatever rows dt holds
            /// afterwards.
            /// </summary>
            public static List<clsLicenceTbl> GetAllTbl(string strConnectionString, ref string strLog)
            {
                List<clsLicenceTbl> list = new List<clsLicenceTbl>();
                DataTable dt = new DataTable();
                // The left joins keep licence rows that have no company or factor, and the aliases
                // CompanyPersonName and FactorNo are the keys the mapping below reads.
                string strQuery = " select l.*,         c.chName as CompanyPersonName,         f.FactureNO as FactorNo" +
                                  "  from [dbo].[" + m_cTableName + "] as l " +
                                  "  left join tblIMS_CompanyPerson as c " +
                                  "    on c.TF_Id = l.CompanyPersonPointer" +
                                  "  left join tblSTORE_SellFacture as f " +
                                  "    on f.TF_Id = l.FactorPointer ";
                clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dt, ref strLog);
                // Lock, Block and Acceptance must come back as integer text, because
                // Convert.ToInt32 throws on anything else, including NULL. The nullable text
                // columns are mapped to "" on DBNull. TF_Id, MachineCode and LicenceCode also give
                // "" for DBNull, since DBNull.ToString returns an empty string.
                list = dt.AsEnumerable().Select(d => new clsLicenceTbl()
                {
                       m_strTFId = d["TF_Id"].ToString(),
                       m_strMahineCode = d["MachineCode"].ToString(),
                       m_strLicenceCode = d["LicenceCode"].ToString(),
                       m_bLock = (Convert.ToInt32(d["Lock"].ToString()) == 0 ? false : true),
                       m_bBlock = (Convert.ToInt32(d["Block"].ToString()) == 0 ? false : true),
                       m_iAcceptance = Convert.ToInt32(d["Acceptance"].ToString()),
                       m_strDescription = (d["Description"] == System.DBNull.Value ? "" : d["Description"].ToString()),
                       m_strCompanyPersonId = (d["CompanyPersonPointer"] == System.DBNull.Value ? "" : d["CompanyPersonPointer"].ToString()),
                       m_strCompanyPersonName = (d["CompanyPersonName"] == System.DBNull.Value ? "" : d["CompanyPersonName"].ToString()),
                       m_strFactorId = (d["FactorPointer"] == System.DBNull.Value ? "" : d["FactorPointer"].ToString()),
                       m_strFactorNo = (d["FactorNo"] == System.DBNull.Value ? "" : d["FactorNo"].ToString())
                }).ToList();
                return list;
            }

            /// <summary>
            /// Returns licences where the one search term appears anywhere in the machine code,
            /// description, company name or factor number. For example, "12" matches a machine code
            /// of "A123".
            /// </summary>
            public static List<clsLicenceTbl> Search(string strConnectionString, string strSearch, ref string strLog)
            {
                List<clsLicenceTbl> list = new List<clsLicenceTbl>();
                DataTable dtLicence = new DataTable();
                // Only quotes are doubled, so % and _ in strSearch still act as LIKE wildcards. A
                // row with no joined company or factor has NULL there, and that column never
                // matches, so the row can be found only through its other columns.
                string strQuery = " SELECT l.* , c.chName as CompanyPersonName, f.FactureNO as FactorNo " +
                                  " FROM [dbo].[TF_Licence] as l " +
                                  " left join [dbo].[tblIMS_CompanyPerson] as c " +
                                  "   on l.CompanyPersonPointer = c.TF_Id " +
                                  " left join[dbo].[tblSTORE_SellFacture] as f " +
                                  "   on l.FactorPointer = f.TF_Id " +
                                  " WHERE l.MachineCode like '%" + EscapeSql(strSearch) + "%' or " +
                                  " l.Description like '%" + EscapeSql(strSearch) + "%' or " +
                                  " c.chName like '%" + EscapeSql(strSearch) + "%' or " +
                                  " f.FactureNO like '%" + EscapeSql(strSearch) + "%'";
                clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dtLicence, ref strLog);
                list = dtLicence.AsEnumerable().Select(d => new clsLicenceTbl()
                {
                    m_strTFId = d["TF_Id"].ToString(),
                    m_strMahineCode = d["MachineCode"].ToString(),
                    m_strLicenceCode = d["LicenceCode"].ToString(),
                    m_bLock = (Convert.ToInt32(d["Lock"].ToString()) == 0 ? false : true),
                    m_bBlock = (Convert.ToInt32(d["Block"].ToString()) == 0 ? false : true),
                    m_iAcceptance = Convert.ToInt32(d["Acceptance"].ToString()),
                    m_strDescription = (d["Description"] == System.DBNull.Value ? "" : d["Description"].ToString()),
                    m_strCompanyPersonId = (d["CompanyPersonPointer"] == System.DBNull.Value ? "" : d["CompanyPersonPointer"].ToString()),
                    m_strCompanyPersonName = (d["CompanyPersonName"] == System.DBNull.Value ? "" : d["CompanyPersonName"].ToString()),
                    m_strFactorId = (d["FactorPointer"] == System.DBNull.Value ? "" : d["FactorPointer"].ToString()),
                    m_strFactorNo = (d["FactorNo"] == System.DBNull.Value ? "" : d["FactorNo"].ToString())
                }).ToList();
                return list;
            }

            /// <summary>
            /// Turns a company's integer iId into its TF_Id, then returns the licence codes whose
            /// CompanyPersonPointer equals that TF_Id. The log is local and discarded, and the
            /// result is an empty list when either step finds nothing.
            /// </summary>
            public static List<string> GetACopmanyLicense(string strConnectionString, int iCPID)
            {
                List<string> listString = new List<string>();
                string strLog = "";
                // iCPID is an int, so it is formatted straight into the query without quotes.
                string strQuery = string.Format("select TF_Id from [dbo].[tblIMS_CompanyPerson] where iId = {0}", iCPID);
                DataTable dtCompanyPersonID = new DataTable();
                if (clsGeneralTools.FillDataTable(strConnectionString, strQuery, ref dtCompanyPersonID, ref strLog))
                {
                    // Zero or several matching companies both end here with an empty list; only a
                    // single match goes on to the licence lookup.
                    if (dtCompanyPersonID.Rows.Count == 1)
                    {
                        string strCompanyPersonID = dtCompanyPersonID.Rows[0][0].ToString();
                        DataTable dtLicence = new DataTable();
                        string strQuery2 = " SELECT *" +
                                           "  FROM [dbo].[" + m_cTableName + "]" +
                                           "  WHERE CompanyPersonPointer = '" + strCompanyPersonID + "'";

                        // The second fill's result is not checked; the codes come from whatever
                        // rows dtLicence holds afterwards.
                        clsGeneralTools.FillDataTable(strConnectionString, strQuery2, ref dtLicence, ref strLog);
                        listString = dtLicence.AsEnumerable().Select(d => d["LicenceCode"].ToString()).ToList();
                    }
                }
                return listString;
            }
            #endregion

            #region Remote
            /// <summary>
            /// Same delete as DeleteLicence, but sent through ExecuteNonQuery_Remote with the retry
            /// loop used by the other remote write methods.
            /// </summary>
            public static bool DeleteLicence_Remote(string strConnectionString, string strId, ref string strLog)
            {              
                string strQuery = "delete from [dbo].[" + m_cTableName + "] where TF_Id='" + EscapeSql(strId) + "'";
                int iRes = 0;
                // Up to five attempts, with no pause between them, stopping at the first result
                // above -1. For example, results of -1, -1 and 0 mean three calls and a return of
                // true, while five results of -1 or lower return false.
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }

            /// <summary>
            /// Gets a TF_Id for a machine code, either by reusing a row that Search_Remote finds or
            /// by inserting a new row with a fresh GUID. strId is set on both paths that return
            /// true.
            /// </summary>
            public static bool AddLicence_Remote(string strConnectionString, string strMachineCode, string strLicenceCode, ref string strId, ref string strLog)
            {
                int iRes = 0;
                List<clsLicenceTbl> lst = new List<clsLicenceTbl>();
                // Search_Remote matches MachineCode with LIKE '%...%', so any row whose machine
                // code contains strMachineCode counts as existing, not only an exact match.
                lst = Search_Remote(strConnectionString, strMachineCode, ref iRes, ref strLog);
                // Only an iRes of exactly 0 from the lookup goes ahead; any other value returns
                // false and leaves strId untouched.
                if (iRes == 0)
                {
                    if (lst.Count == 0)
                    {
                        // The GUID is assigned to strId before the insert runs, so strId holds the
                        // new id even when all five insert attempts fail and false is returned.
                        strId = clsGeneralTools.CreateGuid();
                        string strColumns = "TF_Id, MachineCode, LicenceCode";
                        string strValues = "'" + EscapeSql(strId) + "', '" + EscapeSql(strMachineCode) + "', '" + EscapeSql(strLicenceCode) + "'";
                        string strQuery = "insert into [dbo].[" + m_cTableName + "] (" + strColumns + ") values (" + strValues + ")";
                        int iResInsert = 0;
                        for (int iC = 0; iC < 5; iC++)
                        {
                            iResInsert = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                            if (iResInsert > -1) break;
                        }
                        return iResInsert > -1;
                    }
                    else
                    {
                        // Reuses the first matching row; its licence code is left as it is, and
                        // strLicenceCode is ignored on this path.
                        strId = lst[0].m_strTFId;
                        return true;
                    }
                }
                else
                {
                    return false;
                }
            }

            /// <summary>
            /// Sets LicenceCode on the row with this TF_Id, using the same five-attempt loop as
            /// DeleteLicence_Remote.
            /// </summary>
            public static bool UpdateLicence_Remote(string strConnectionString, string strId, string strLicenceCode, ref string strLog)
            {                              
                string strQuery = "update [dbo].[" + m_cTableName + "] set LicenceCode='" + EscapeSql(strLicenceCode) + "' where TF_Id='" + EscapeSql(strId) + "'";
                int iRes = 0;
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }

            public static bool UpdateLock_Remote(string strConnectionString, string strId, bool bLock, ref string strLog)
            {                
                string strQuery = "update [dbo].[" + m_cTableName + "] set Lock=" + (bLock ? "1" : "0") + " where TF_Id='" + EscapeSql(strId) + "'";
                int iRes = 0;
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }

            public static bool UpdateBlock_Remote(string strConnectionString, string strId, bool bBlock, ref string strLog)
            {               
                string strQuery = "update [dbo].[" + m_cTableName + "] set Block=" + (bBlock ? "1" : "0") + " where TF_Id='" + EscapeSql(strId) + "'";
                int iRes = 0;
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }

            public static bool UpdateAcceptance_Remote(string strConnectionString, string strId, int iAcceptance, ref string strLog)
            {
                string strQuery = "update [dbo].[" + m_cTableName + "] set Acceptance=" + iAcceptance.ToString() + " where TF_Id='" + EscapeSql(strId) + "'";
                int iRes = 0;
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteNonQuery_Remote(strConnectionString, strQuery, ref strLog);
                    if (iRes > -1) break;
                }
                return iRes > -1;
            }

            /// <summary>
            /// Looks for the row whose MachineCode equals strMachineCode exactly, unlike the
            /// substring match in Search_Remote, and returns its TF_Id. The returned id is the
            /// value GetLicenceCode_Remote expects as its pointer.
            /// </summary>
            public static string GetMachineCodeId_Remote(string strConnectionString, string strMachineCode, ref string strLog)
            {
                DataTable dt = new DataTable();
                int iRes = 0;
                string strQuery = "select * from [dbo].[" + TFLicenceGeneralTools.clsSql.clsLicenceTbl.m_cTableName + "] where MachineCode='" + EscapeSql(strMachineCode) + "'";
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteQuery_Remote(strConnectionString, strQuery, ref dt, ref strLog);
                    if (iRes > -1) break;
                }
                // A missing table, an empty result or any exception while reading all give "", so
                // an empty return cannot tell "not found" from "failed"; strLog holds any
                // messages.
                try
                {
                    if (dt != null)
                    {
                        if (dt.Rows.Count > 0)
                        {
                            return dt.Rows[0]["TF_Id"].ToString();
                        }
                    }
                }
                catch { }
                return "";
            }

            /// <summary>
            /// Reads the licence code of the row whose TF_Id equals strMachineCodePointer, for
            /// example an id returned by GetMachineCodeId_Remote; it returns "" on no match or any
            /// failure.
            /// </summary>
            public static string GetLicenceCode_Remote(string strConnectionString, string strMachineCodePointer, ref string strLog)
            {
                DataTable dt = new DataTable();

                int iRes = 0;
                string strQuery = "select * from [dbo].[" + TFLicenceGeneralTools.clsSql.clsLicenceTbl.m_cTableName + "] where TF_Id='" + EscapeSql(strMachineCodePointer) + "'";
                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteQuery_Remote(strConnectionString, strQuery, ref dt, ref strLog);
                    if (iRes > -1) break;
                }
                try
                {
                    if (dt != null)
                    {
                        if (dt.Rows.Count > 0)
                        {
                            return dt.Rows[0]["LicenceCode"].ToString();
                        }
                    }
                }
                catch { }
                return "";
            }

            /// <summary>
            /// Remote version of GetAllTbl that also passes back the last iRes, so a caller can
            /// tell a failed query (-1 or lower) from a table with no rows.
            /// </summary>
            public static List<clsLicenceTbl> GetAllTbl_Remote(string strConnectionString, ref int iRes, ref string strLog)
            {
                List<clsLicenceTbl> list = new List<clsLicenceTbl>();
                DataTable dt = new DataTable();
                string strQuery = " SELECT l.* , c.chName as CompanyPersonName, f.FactureNO as FactorNo " +
                                  " FROM [dbo].[" + TFLicenceGeneralTools.clsSql.clsLicenceTbl.m_cTableName + "] as l " +
                                  " left join [dbo].[tblIMS_CompanyPerson] as c " +
                                  "   on l.CompanyPersonPointer = c.TF_Id " +
                                  " left join[dbo].[tblSTORE_SellFacture] as f " +
                                  "   on l.FactorPointer = f.TF_Id ";

                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteQuery_Remote(strConnectionString, strQuery, ref dt, ref strLog);
                    if (iRes > -1) break;
                }

                // The helper may leave dt null, and in that case the method returns an empty list
                // rather than throwing; the row mapping follows the same rules as in GetAllTbl.
                if (dt != null)
                {
                    list = dt.AsEnumerable().Select(d => new clsLicenceTbl()
                    {
                        m_strTFId = d["TF_Id"].ToString(),
                        m_strMahineCode = d["MachineCode"].ToString(),
                        m_strLicenceCode = d["LicenceCode"].ToString(),
                        m_bLock = (Convert.ToInt32(d["Lock"].ToString()) == 0 ? false : true),
                        m_bBlock = (Convert.ToInt32(d["Block"].ToString()) == 0 ? false : true),
                        m_iAcceptance = Convert.ToInt32(d["Acceptance"].ToString()),
                        m_strDescription = (d["Description"] == System.DBNull.Value ? "" : d["Description"].ToString()),
                        m_strCompanyPersonId = (d["CompanyPersonPointer"] == System.DBNull.Value ? "" : d["CompanyPersonPointer"].ToString()),
                        m_strCompanyPersonName = (d["CompanyPersonName"] == System.DBNull.Value ? "" : d["CompanyPersonName"].ToString()),
                        m_strFactorId = (d["FactorPointer"] == System.DBNull.Value ? "" : d["FactorPointer"].ToString()),
                        m_strFactorNo = (d["FactorNo"] == System.DBNull.Value ? "" : d["FactorNo"].ToString())
                    }).ToList();
                }
                return list;
            }

            /// <summary>
            /// Matches on MachineCode only, by substring, and passes back the last iRes.
            /// AddLicence_Remote relies on iRes being 0 here before it trusts an empty list.
            /// </summary>
            public static List<clsLicenceTbl> Search_Remote(string strConnectionString, string strMachineCode, ref int iRes, ref string strLog)
            {
                List<clsLicenceTbl> list = new List<clsLicenceTbl>();
                DataTable dtLicence = new DataTable();
                string strQuery = " SELECT l.* , c.chName as CompanyPersonName, f.FactureNO as FactorNo " +
                                  " FROM [dbo].[" + TFLicenceGeneralTools.clsSql.clsLicenceTbl.m_cTableName + "] as l " +
                                  " left join [dbo].[tblIMS_CompanyPerson] as c " +
                                  "   on l.CompanyPersonPointer = c.TF_Id " +
                                  " left join [dbo].[tblSTORE_SellFacture] as f " +
                                  "   on l.FactorPointer = f.TF_Id " +
                                  " WHERE l.MachineCode like '%" + EscapeSql(strMachineCode) + "%' ";

                for (int iC = 0; iC < 5; iC++)
                {
                    iRes = ExecuteQuery_Remote(strConnectionString, strQuery, ref dtLicence, ref strLog);
                    if (iRes > -1) break;
                }

                if (dtLicence != null)
                {
                    list = dtLicence.AsEnumerable().Select(d => new clsLicenceTbl()
                    {
                        m_strTFId = d["TF_Id"].ToString(),
                        m_strMahineCode = d["MachineCode"].ToString(),
                        m_strLicenceCode = d["LicenceCode"].ToString(),
                        m_bLock = (Convert.ToInt32(d["Lock"].ToString()) == 0 ? false : true),
                        m_bBlock = (Convert.ToInt32(d["Block"].ToString()) == 0 ? false : true),
                        m_iAcceptance = Convert.ToInt32(d["Acceptance"].ToString()),
                        m_strDescription = (d["Description"] == System.DBNull.Value ? "" : d["Description"].ToString()),
                        m_strCompanyPersonId = (d["CompanyPersonPointer"] == System.DBNull.Value ? "" : d["CompanyPersonPointer"].ToString()),
                        m_strCompanyPersonName = (d["CompanyPersonName"] == System.DBNull.Value ? "" : d["CompanyPersonName"].ToString()),
                        m_strFactorId = (d["FactorPointer"] == System.DBNull.Value ? "" : d["FactorPointer"].ToString()),
                        m_strFactorNo = (d["FactorNo"] == System.DBNull.Value ? "" : d["FactorNo"].ToString())
                    }).ToList();
                }
                return list;
            }
            
            #endregion
        }
    }
}
