/*
 * Looks up a caller's phone number among the company-person contacts and reports the best-matching
 * contact, its phone type and a match percentage. Find cuts the input after the first N and
 * removes a configured prefix via GetFilteringItems and clsSQL.Filter. It then queries by equality
 * for three-character numbers and by substring for longer ones. The rows go to clsSQL.FindMinLen,
 * which fills one clsRowInfo per phone column, and GetResult folds those twelve into the single
 * shortest match. GetPercent compares lengths, and only a score above 50 counts as a hit.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using RalneTra;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using DraleDor;

namespace RalneTra
{
    /// <summary>
    /// Best candidate so far for one phone column. m_iFeildLen starts at 1000 so any real match,
    /// being shorter, replaces it. An instance that is never updated keeps m_iId -1, an empty
    /// number and eNone.
    /// </summary>
    class clsRowInfo
    {
        #region Field...

        public string        m_strId          = "";
        public int           m_iId            = -1;
        public int           m_iFeildLen      =  1000;    
        public string        m_strNumber      =  "";
        public enumPhoneType m_ePhoneType     = enumPhoneType.eNone;
        #endregion
    }
    public class clsMain
    {
        #region Field...

        #endregion 

        /// <summary>
        /// Returns true only when exactly one contact row matches and the length score exceeds 50;
        /// any exception yields false. strId, iPercent and ePhoneType are reset on every call,
        /// while iId and strName change only once the search returns a row.
        /// </summary>
        public bool Find(string strConnectionString, string strNumbers, ref string strId,ref int iId, ref string strName,ref int iPercent, ref enumPhoneType ePhoneType)
        {
            try
            {
                string strNumber = strNumbers;

                // Drops everything through the first N of either case, so "TN2112345" becomes
                // "2112345"; later N characters are left in place.
                if (strNumber.ToUpper().Contains("N"))
                {
                    int iNIn = strNumber.ToUpper().IndexOf('N');
                    strNumber = strNumber.Remove(0, iNIn + 1);
                }
                strId        = "";
                iPercent     = 0;
                ePhoneType   = enumPhoneType.eNone;
                if (strNumber.Length != 0)
                {
                    Collection<string> arrFilteringItems = new Collection<string>();
                    clsSQL SQLS = new clsSQL(strConnectionString);
                    arrFilteringItems = GetFilteringItems(strConnectionString);
                    string strNumbers1 = SQLS.Filter(arrFilteringItems, strNumber);
                    // Numbers shorter than three characters after prefix removal are never
                    // searched. Exactly three characters use the equality query; longer ones use
                    // the substring query, which trims trailing characters itself when nothing
                    // matches.
                    if (strNumbers1.Length >= 3)
                    {
                        clsRowInfo minFax = new clsRowInfo();
                        clsRowInfo minTel1 = new clsRowInfo();
                        clsRowInfo minTel2 = new clsRowInfo();
                        clsRowInfo minTel3 = new clsRowInfo();
                        clsRowInfo minTel4 = new clsRowInfo();
                        clsRowInfo minTel5 = new clsRowInfo();
                        clsRowInfo minTel6 = new clsRowInfo();
                        clsRowInfo minTel7 = new clsRowInfo();
                        clsRowInfo minTel8 = new clsRowInfo();
                        clsRowInfo minTel9 = new clsRowInfo();
                        clsRowInfo minTel10 = new clsRowInfo();
                        clsRowInfo minMobile = new clsRowInfo();
                        clsRowInfo found = new clsRowInfo();
                        DataSet ds = new DataSet();
                        bool bRes = false;
                        if (strNumbers1.Length == 3)
                        {
                            bRes = SQLS.FindAllExactly(strNumbers1, ref ds);
                        }
                        else
                        {
                            bRes = SQLS.FindAll(strNumbers1, ref ds);
                        }
                        if (bRes == true)
                        {
                            SQLS.FindMinLen(arrFilteringItems, ds, 
                                            ref minFax, ref minTel1, ref minTel2, ref minTel3, ref minTel4, ref minTel5, ref minTel6, ref minTel7, 
                                            ref minTel8, ref minTel9, ref minTel10, ref minMobile, strNumbers1);
                            GetResult(minFax, minTel1, minTel2, minTel3, minTel4, minTel5, minTel6, minTel7, minTel8, minTel9, minTel10, minMobile, ref found);
                            iId = found.m_iId;
                            strId = found.m_strId;
                            strName = SQLS.GetName(strId);
                            // Compares the searched length with the stored number's length. For
                            // example, 7 searched against 10 stored gives 70 and succeeds, while 7
                            // against 15 gives 46 and fails.
                            iPercent        = GetPercent(strNumbers1, found.m_strNumber);
                            ePhoneType      = found.m_ePhoneType;
                            if (iPercent > 50 )
                            {
                                return true;
                            }
                        }
                    }
                }
                return false;
            }
            catch 
            {
                return false;
            }

        }
        /// <summary>
        /// Reads every value stored under one fixed settings key and returns them as prefixes in
        /// the order received. That order matters because Filter removes only the first prefix that
        /// matches.
        /// </summary>
        private Collection<string> GetFilteringItems(string strConnectionString)
        {
            clsGeneralSetting GS = new clsGeneralSetting(strConnectionString);
            Collection<clsGeneralSetting.clsRow> CGeneralSetting = new Collection<clsGeneralSetting.clsRow>();
            CGeneralSetting                = GS.GetAllValue("e082801a-4104-47f4-aeec-9110f7a6848d");
            Collection<string> strFilter = new Collection<string>();
            for (int i = 0; i < CGeneralSetting.Count; i++)
            {
                strFilter.Add(CGeneralSetting[i].m_strStrValue);
            }
            return strFilter;
        }
        /// <summary>
        /// Keeps the shortest matched number across all twelve columns, checking fax first and
        /// mobile last. Because GetMin prefers its second argument on ties, a later column wins an
        /// equal length. When nothing matched, every length is 1000 and the empty minMobile comes
        /// back.
        /// </summary>
        private bool GetResult(clsRowInfo minFax, clsRowInfo minTel1, clsRowInfo minTel2, clsRowInfo minTel3, 
                               clsRowInfo minTel4, clsRowInfo minTel5, clsRowInfo minTel6, clsRowInfo minTel7, 
                               clsRowInfo minTel8, clsRowInfo minTel9, clsRowInfo minTel10, clsRowInfo minMobile, 
                               ref clsRowInfo found)
        {
            try
            {
                found = minFax;
                found = GetMin(found, minTel1);
                found = GetMin(found, minTel2);
                found = GetMin(found, minTel3);
                found = GetMin(found, minTel4);
                found = GetMin(found, minTel5);
                found = GetMin(found, minTel6);
                found = GetMin(found, minTel7);
                found = GetMin(found, minTel8);
                found = GetMin(found, minTel9);
                found = GetMin(found, minTel10);
                found = GetMin(found, minMobile);
                
                return true;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Strict comparison: r1 is kept only if it is strictly shorter, so equal lengths return
        /// r2.
        /// </summary>
        private clsRowInfo GetMin(clsRowInfo r1,clsRowInfo r2)
        {
            if (r1.m_iFeildLen < r2.m_iFeildLen)
                return r1;
            else
                return r2;
        }

        /// <summary>
        /// Gives the percentage of the longer string covered by the shorter one, using integer
        /// division that truncates; for example, lengths 3 and 11 give 27. An empty found number
        /// scores 0, which also covers the case where no column matched.
        /// </summary>
        int GetPercent(string strNumberIn,string strNumberFounded)
        {
            
            if (strNumberFounded.Length == 0)
            {
                return 0;
            }
            if (strNumberIn.Length > strNumberFounded.Length)
            {
                return (100 * strNumberFounded.Length) / strNumberIn.Length;
            }
            else
            {
                return (100 * strNumberIn.Length) / strNumberFounded.Length;
            }
        }
    }
}
