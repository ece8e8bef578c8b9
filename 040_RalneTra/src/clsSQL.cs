/*
 * Runs the contact lookups against tblIMS_CompanyPerson for clsMain.Find and scores the returned
 * rows per phone column. Each instance holds one connection string, which every query passes to
 * clsGeneralTools.FillDataSet. FindAll and FindAllExactly search the fax, ten telephone and mobile
 * columns of undeleted rows, and succeed only when exactly one row comes back. FindMinLen reduces
 * that result to the shortest compatible number per column, and GetName turns the chosen TF_Id
 * into a display name. Filter is used by both the caller and FindMinLen, so searched and stored
 * numbers lose the same prefix.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Collections.ObjectModel;

using BRADATEC;
using System.Data.SqlClient;

namespace RalneTra
{
    /// <summary>
    /// Kind of column a match came from. The unprefixed names are aliases with the same values, so
    /// None equals eNone. FindMinLen only ever assigns eFax, eTel or eMob, which leaves eNone to
    /// mean no match.
    /// </summary>
    public enum enumPhoneType
    {
        eNone       = 0,
        eTel        = 1,
        eFax        = 2,
        eMob        = 3,
        None = eNone, Tel = eTel, Fax = eFax, Mob = eMob
    }

    internal class clsSQL
    {
        #region Field...

        /// <summary>
        /// Set once by the constructor and used by every query in this class.
        /// </summary>
        private string m_strConnectionString;

        #endregion

        /// <summary>
        /// Only stores the string; nothing is queried until a search method runs.
        /// </summary>
        public clsSQL(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }
        /// <summary>
        /// Removes at most one prefix: the first entry of arrFiltering, in list order, that the
        /// untrimmed input starts with. With prefixes {"0098", "00"}, the input "00982112345"
        /// becomes "2112345" because the earlier entry wins.
        /// </summary>
        public string Filter(Collection<string> arrFiltering, string strInput)
        {
            string strOut = strInput;
            // Inputs of three characters or fewer come back unchanged and are not trimmed.
            if (strInput.Length <= 3) return strOut;
            for (int i = 0; i < arrFiltering.Count; i++)
            {
                if (strInput.StartsWith(arrFiltering[i]))
                {
                    strOut = strInput.Remove(0, arrFiltering[i].Length);
                    break;
                }
            }

            // Trimming happens after removal, so a space between prefix and number disappears, but
            // the prefix itself must match at the very first character.
            return strOut.Trim();
        }
        /// <summary>
        /// Substring search over all twelve phone columns, skipping rows whose bDelete is set.
        /// Returns true only when the first table holds exactly one row afterwards, so several
        /// matching contacts count as no match.
        /// </summary>
        public bool FindAll(string strNumbers, ref DataSet ds)
        {
            try
            {
                string strErr = "";
                // Doubling single quotes keeps the number inside the quoted LIKE pattern.
                string strSafe = strNumbers.Replace("'", "''");
                string strSQL = " select *  from tblIMS_CompanyPerson " +
                                " where bDelete = 0 and " +
                                "       (chFax    like '%" + strSafe + "%' or " +
                                "       chTel1   like '%" + strSafe + "%' or " +
                                "       chTel2   like '%" + strSafe + "%' or " +
                                "       chTel3   like '%" + strSafe + "%' or " +
                                "       chTel4   like '%" + strSafe + "%' or " +
                                "       chTel5   like '%" + strSafe + "%' or " +
                                "       chTel6   like '%" + strSafe + "%' or " +
                                "       chTel7   like '%" + strSafe + "%' or " +
                                "       chTel8   like '%" + strSafe + "%' or " +
                                "       chTel9   like '%" + strSafe + "%' or " +
                                "       chTel10  like '%" + strSafe + "%' or " +
                                "       chMobile like '%" + strSafe + "%')";

                clsGeneralTools.FillDataSet(m_strConnectionString, strSQL, ref ds, ref strErr, "");
                // With no rows, the last character is dropped and the search repeats, and the
                // recursive result is returned as is. For example, "12345678" retries as "1234567"
                // and "123456" with FindAll, then as "12345" with FindAllExactly. A four-character
                // input shortens to three, takes neither branch and falls through to false.
                if (ds.Tables[0].Rows.Count == 0)
                {
                    string strNewNumbers = strNumbers.Substring(0, strNumbers.Length - 1);
                    if (strNewNumbers.Length > 5)
                    {
                        return FindAll(strNewNumbers, ref ds);
                    }
                    else if (strNewNumbers.Length == 5)
                    {
                        return FindAllExactly(strNewNumbers, ref ds);
                    }
                }
                // Reached when the first query returned rows, or when shortening left fewer than
                // five characters; only a single row counts as found.
                if (ds.Tables[0].Rows.Count == 1)
                {
                    return true;
                }
                return false;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Equality search over the same twelve columns of undeleted rows. It serves
        /// three-character numbers and the final five-character step of FindAll. Like FindAll it
        /// succeeds only on a single row, but it never shortens the number.
        /// </summary>
        public bool FindAllExactly(string strNumbers, ref DataSet ds)
        {
            try
            {
                string strErr = "";
                string strSafe = strNumbers.Replace("'", "''");
                string strSQL = " select *  from tblIMS_CompanyPerson " +
                                " where bDelete = 0 and " +
                                "       (chFax    = '" + strSafe + "' or " +
                                "       chTel1   = '" + strSafe + "' or " +
                                "       chTel2   = '" + strSafe + "' or " +
                                "       chTel3   = '" + strSafe + "' or " +
                                "       chTel4   = '" + strSafe + "' or " +
                                "       chTel5   = '" + strSafe + "' or " +
                                "       chTel6   = '" + strSafe + "' or " +
                                "       chTel7   = '" + strSafe + "' or " +
                                "       chTel8   = '" + strSafe + "' or " +
                                "       chTel9   = '" + strSafe + "' or " +
                                "       chTel10  = '" + strSafe + "' or " +
                                "       chMobile = '" + strSafe + "')    ";
                clsGeneralTools.FillDataSet(m_strConnectionString, strSQL, ref ds, ref strErr, "");
                if (ds.Tables[0].Rows.Count == 1)
                {
                    return true;
                }
                return false;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Walks every row of the first table and, for each phone column separately, keeps the row
        /// whose filtered value is shortest among values that contain strNumbers or are contained
        /// in it. The twelve clsRowInfo objects are updated in place and read afterwards by
        /// clsMain.GetResult. They must start with the large default length, since a candidate
        /// replaces one only when strictly shorter, so the earliest row wins ties. Returns false if
        /// reading a row or Convert.ToInt32 throws, keeping whatever was stored so far.
        /// </summary>
        public bool FindMinLen(Collection<string> arrFiltering, DataSet ds, ref clsRowInfo minFax, ref clsRowInfo minTel1,
                               ref clsRowInfo minTel2, ref clsRowInfo minTel3, ref clsRowInfo minTel4, ref clsRowInfo minTel5,
                               ref clsRowInfo minTel6, ref clsRowInfo minTel7, ref clsRowInfo minTel8, ref clsRowInfo minTel9,
                               ref clsRowInfo minTel10, ref clsRowInfo minMobile, 
                               string strNumbers)
        {
            try
            {
                for (int iIndex = 0; iIndex < ds.Tables[0].Rows.Count; iIndex++)
                {
                    // Each column goes through the same Filter as the searched number, so with
                    // prefix "0098" a stored "0098 2112345" compares as "2112345".
                    string strFax    = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chFax"].ToString());
                    string strTel1   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel1"].ToString());
                    string strTel2   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel2"].ToString());
                    string strTel3   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel3"].ToString());
                    string strTel4   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel4"].ToString());
                    string strTel5   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel5"].ToString());
                    string strTel6   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel6"].ToString());
                    string strTel7   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel7"].ToString());
                    string strTel8   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel8"].ToString());
                    string strTel9   = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel9"].ToString());
                    string strTel10  = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chTel10"].ToString());
                    string strMobile = Filter(arrFiltering, ds.Tables[0].Rows[iIndex]["chMobile"].ToString());
                    
                    // Every branch stores the filtered length. The fax branch stores the
                    // filtered number, while the other columns below store the raw column text,
                    // so the percentage sees different forms for fax and non-fax columns.
                    if ((strFax.Contains(strNumbers) ||
                         strNumbers.Contains(strFax)) &&
                        strFax.Length < minFax.m_iFeildLen && strFax.Length != 0)
                    {
                        // The Length != 0 test in each branch matters because strNumbers.Contains
                        // of an empty string is true, so every blank column would otherwise match.
                        minFax.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minFax.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minFax.m_iFeildLen  = strFax.Length;
                        minFax.m_strNumber  = strFax.ToString();
                        minFax.m_ePhoneType = enumPhoneType.eFax;

                    }
                    // The ten telephone branches are identical apart from the column, each
                    // tracking its own minimum, so one row can win several columns at once.
                    if ((strTel1.Contains(strNumbers) ||
                         strNumbers.Contains(strTel1)) &&
                        strTel1.Length < minTel1.m_iFeildLen && strTel1.Length != 0)
                    {
                        minTel1.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel1.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel1.m_iFeildLen  = strTel1.Length;
                        minTel1.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel1"].ToString();
                        minTel1.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel2.Contains(strNumbers) ||
                         strNumbers.Contains(strTel2)) &&
                        strTel2.Length < minTel2.m_iFeildLen && strTel2.Length != 0)
                    {
                        minTel2.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel2.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel2.m_iFeildLen  = strTel2.Length;
                        minTel2.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel2"].ToString();
                        minTel2.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel3.Contains(strNumbers) ||
                         strNumbers.Contains(strTel3)) &&
                        strTel3.Length < minTel3.m_iFeildLen && strTel3.Length != 0)
                    {
                        minTel3.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel3.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel3.m_iFeildLen  = strTel3.Length;
                        minTel3.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel3"].ToString();
                        minTel3.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel4.Contains(strNumbers) ||
                         strNumbers.Contains(strTel4)) &&
                        strTel4.Length < minTel4.m_iFeildLen && strTel4.Length != 0)
                    {
                        minTel4.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel4.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel4.m_iFeildLen  = strTel4.Length;
                        minTel4.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel4"].ToString();
                        minTel4.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel5.Contains(strNumbers) ||
                         strNumbers.Contains(strTel5)) &&
                        strTel5.Length < minTel5.m_iFeildLen && strTel5.Length != 0)
                    {
                        minTel5.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel5.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel5.m_iFeildLen  = strTel5.Length;
                        minTel5.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel5"].ToString();
                        minTel5.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel6.Contains(strNumbers) ||
                         strNumbers.Contains(strTel6)) &&
                        strTel6.Length < minTel6.m_iFeildLen && strTel6.Length != 0)
                    {
                        minTel6.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel6.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel6.m_iFeildLen  = strTel6.Length;
                        minTel6.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel6"].ToString();
                        minTel6.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel7.Contains(strNumbers) ||
                         strNumbers.Contains(strTel7)) &&
                        strTel7.Length < minTel7.m_iFeildLen && strTel7.Length != 0)
                    {
                        minTel7.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel7.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel7.m_iFeildLen  = strTel7.Length;
                        minTel7.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel7"].ToString();
                        minTel7.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel8.Contains(strNumbers) ||
                         strNumbers.Contains(strTel8)) &&
                        strTel8.Length < minTel8.m_iFeildLen && strTel8.Length != 0)
                    {
                        minTel8.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel8.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel8.m_iFeildLen  = strTel8.Length;
                        minTel8.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel8"].ToString();
                        minTel8.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel9.Contains(strNumbers) ||
                         strNumbers.Contains(strTel9)) &&
                        strTel9.Length < minTel9.m_iFeildLen && strTel9.Length != 0)
                    {
                        minTel9.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel9.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel9.m_iFeildLen  = strTel9.Length;
                        minTel9.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel9"].ToString();
                        minTel9.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strTel10.Contains(strNumbers) ||
                         strNumbers.Contains(strTel10)) &&
                        strTel10.Length < minTel10.m_iFeildLen && strTel10.Length != 0)
                    {
                        minTel10.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minTel10.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minTel10.m_iFeildLen  = strTel10.Length;
                        minTel10.m_strNumber  = ds.Tables[0].Rows[iIndex]["chTel10"].ToString();
                        minTel10.m_ePhoneType = enumPhoneType.eTel;
                    }
                    if ((strMobile.Contains(strNumbers) ||
                         strNumbers.Contains(strMobile)) &&
                        strMobile.Length < minMobile.m_iFeildLen && strMobile.Length != 0)
                    {
                        minMobile.m_iId        = Convert.ToInt32(ds.Tables[0].Rows[iIndex]["iId"]);
                        minMobile.m_strId      = ds.Tables[0].Rows[iIndex]["TF_Id"].ToString();
                        minMobile.m_iFeildLen  = strMobile.Length;
                        minMobile.m_strNumber  = ds.Tables[0].Rows[iIndex]["chMobile"].ToString();
                        // Mobile is the only column typed eMob; the fax column gives eFax and all
                        // ten telephone columns give eTel.
                        minMobile.m_ePhoneType = enumPhoneType.eMob;
                    }
                }
                return true;
            }
            catch 
            {
                return false;
            }
        }
        /// <summary>
        /// Builds the display name from chPFName plus a space, when that column is non-empty,
        /// followed by chName; a prefix "Mr" and name "Brown" give "Mr Brown". Returns an empty
        /// string unless exactly one row has that TF_Id.
        /// </summary>
        public string GetName(string strId)
        {
            string strErr = "";
            // A null id is queried as an empty one, and its quotes are doubled so it stays inside
            // the literal.
            string strSQL = "select * from tblIMS_CompanyPerson where TF_Id='" + (strId ?? "").Replace("'", "''")  + "'";
            DataSet ds = new DataSet();
            clsGeneralTools.FillDataSet(m_strConnectionString, strSQL, ref ds, ref strErr, "");
            
            // Exceptions while reading the row, such as a missing column, give an empty name.
            try
            {
                if (ds.Tables[0].Rows.Count == 1)
                {
                    return (ds.Tables[0].Rows[0]["chPFName"].ToString().Length != 0 ? ds.Tables[0].Rows[0]["chPFName"].ToString() + " " : "") + ds.Tables[0].Rows[0]["chName"].ToString();
                }
                return "";
            }
            catch
            {
                return "";
            }
        }
        
    }
}
