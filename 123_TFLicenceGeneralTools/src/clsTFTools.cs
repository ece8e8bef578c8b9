/*
 * Static helpers that read licensing data (server name, port, modules, product ids, trial entries)
 * from a TelsaFrameWork-backed store reached through a connection string. Most methods build a
 * fresh MainClass, pass a one-command Collection of sTelsaFrameWorkInputs to MainFunc, close it,
 * and reduce the returned cache rows to a string, int, bool or list. Name lookups use
 * clsTelsaFramWork.GetRow instead, and the server name comes from clsGeneralSetting. No state is
 * kept between calls, and each method creates its own access object.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DraleDor;
using ZennoLin;
using System.Collections.ObjectModel;

namespace TFLicenceGeneralTools
{
    public class clsTFTools
    {
        #region Static Function

        /// <summary>
        /// Reads the setting stored under a fixed key through GetStrValue_WithoutEncription,
        /// passing 1 as its second argument, and returns the value unchanged.
        /// </summary>
        public static string GetServerName(string strConnectionString)
        {
            clsGeneralSetting g = new clsGeneralSetting(strConnectionString);
            return g.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);

        }

        /// <summary>
        /// Fetches the row for a fixed pair of ids and parses its m_strData as an int. A result
        /// with zero rows or several rows yields 0 rather than picking one. Convert.ToInt32 throws
        /// on non-numeric text.
        /// </summary>
        static private int GetLicensePort(string strConnectionString)
        {
            MainClass M = new MainClass(strConnectionString);

            Collection<sTelsaFrameWorkInputs> I = new Collection<sTelsaFrameWorkInputs>();
            I.Add(new sTelsaFrameWorkInputs(eCommandType.GetRow, "8c62ef65-a4a8-47a5-903a-fc8bab9a40b6", "0a8c0ef8-52d6-45d3-8588-5697d825a979"));

            List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut = M.MainFunc(I);
            // Close runs before the count check, so the connection is released on both branches.
            M.Close();
            if (lstOut.Count == 1)
            {
                return Convert.ToInt32(lstOut[0].m_strData);
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Lists the rows of a fixed table and sorts them ascending by m_iOrder. OrderBy is stable,
        /// so rows with equal order keep the sequence MainFunc returned.
        /// </summary>
        public static List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllModule(string strConnectionString)
        {
            MainClass M = new MainClass(strConnectionString);

            Collection<sTelsaFrameWorkInputs> I = new Collection<sTelsaFrameWorkInputs>();
            I.Add(new sTelsaFrameWorkInputs(eCommandType.GetListOfTable, "ca497dfb-5412-402c-a01e-80a9823fe7e7", ""));

            List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut = M.MainFunc(I);
            lstOut = lstOut.OrderBy(c => c.m_iOrder).ToList();
            M.Close();
            return lstOut;
            
        }

        /// <summary>
        /// Takes the first row returned for the given id paired with a fixed column id. An empty
        /// result yields "" rather than null.
        /// </summary>
        public static string GetFarsiModule(string strConnectionString, string strLicenceWordId)
        {
            MainClass M = new MainClass(strConnectionString);
            Collection<sTelsaFrameWorkInputs> I = new Collection<sTelsaFrameWorkInputs>();
            I.Add(new sTelsaFrameWorkInputs(eCommandType.GetRow, strLicenceWordId, "2821fc02-abea-4eac-ae5f-5469d30fb604"));

            List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut = M.MainFunc(I);
            List<clsSharedColumnTelsaFrameWork_CacheRow> R = lstOut.ToList();
            M.Close();

            if (R.Count() > 0)
            {
                return R[0].m_strData;
            }
            else
                return "";
        }

        /// <summary>
        /// Scans the direct children of the module for the fixed id and stops at the first match. A
        /// module with no children yields false.
        /// </summary>
        public static bool HasNumber(string strConnectionString, string strModulId)
        {
            MainClass M = new MainClass(strConnectionString);

            Collection<sTelsaFrameWorkInputs> I = new Collection<sTelsaFrameWorkInputs>();
            I.Add(new sTelsaFrameWorkInputs(eCommandType.GetListOfChilds, strModulId, ""));

            List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut = M.MainFunc(I);
            List<clsSharedColumnTelsaFrameWork_CacheRow> R = lstOut.ToList();
            M.Close();

            for (int i = 0; i < R.Count(); i++)
            {
                if (R[i].m_strId == "3fad008a-40f0-4849-9a80-074dad7a26f8") //Number
                    return true;
            }
            return false;



        }

        /// <summary>
        /// Returns the data field of the module's row in the "TelsaFrameWork" table. GetRow fills
        /// strError, but the caller never sees it.
        /// </summary>
        public static string GetModuleName(string strConnectionString, string strLicenceWordId)
        {
            string strError = "";
            clsTelsaFramWork T = new clsTelsaFramWork(strConnectionString);
            return T.GetRow("TelsaFrameWork", strLicenceWordId, ref strError).m_strData;
        }

        /// <summary>
        /// Walks two steps. It first finds the module's parents within the fixed table, then the
        /// parent relations of the first such parent, and returns the m_strId of the first relation
        /// row. For example, a module whose parent P relates to project X returns X's id. If either
        /// step finds nothing, the result stays "".
        /// </summary>
        public static string GetProjectIdWithLicenceRelation(string strConnectionString, string strModuleId)
        {
            string strOut = "";
            MainClass M = new MainClass(strConnectionString);

            Collection<sTelsaFrameWorkInputs> I = new Collection<sTelsaFrameWorkInputs>();
            I.Add(new sTelsaFrameWorkInputs(eCommandType.GetListOfParents, strModuleId, "ca497dfb-5412-402c-a01e-80a9823fe7e7"));
            List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut = M.MainFunc(I);
            List<clsSharedColumnTelsaFrameWork_CacheRow> R = lstOut.ToList();
            if (R.Count() > 0)
            {
                // The input collection is reused, so it must be cleared; otherwise MainFunc would
                // receive both the parent command and the relation command.
                I.Clear();
                I.Add(new sTelsaFrameWorkInputs(eCommandType.GetListOfParentsRelation, R[0].m_strId, "ca497dfb-5412-402c-a01e-80a9823fe7e7"));
                List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut2 = M.MainFunc(I);
                List<clsSharedColumnTelsaFrameWork_CacheRow> R2 = lstOut2.ToList();
                if (R2.Count() > 0)
                {
                    strOut = R2[0].m_strId;
                }

            }
            // Close comes after both queries because they share the one MainClass instance.
            M.Close();
            return strOut;

                     

            
            
        }

        public static string GetProjectName(string strConnectionString, string strProjectId)
        {
            string strError = "";
            clsTelsaFramWork T = new clsTelsaFramWork(strConnectionString);
            return T.GetRow("TelsaFrameWork", strProjectId, ref strError).m_strData;
        }

        /// <summary>
        /// Performs the same row lookup as GetModuleName, but for the fixed id that GetTrialId also
        /// returns, so the two literals must stay identical.
        /// </summary>
        public static string GetTrialName(string strConnectionString)
        {
            string strError = "";
            clsTelsaFramWork T = new clsTelsaFramWork(strConnectionString);
            clsTelsaFramWork.clsRow R = new clsTelsaFramWork.clsRow();
            R = T.GetRow("TelsaFrameWork", "b75ff82e-a9ee-4693-b6bb-a4e8f569e38d", ref strError);
            return R.m_strData;
        }

        public static string GetTrialId()
        {
            return "b75ff82e-a9ee-4693-b6bb-a4e8f569e38d";
        }

        /// <summary>
        /// Returns only the m_strId of each relation row of a fixed table, in the order MainFunc
        /// produced them. An empty result gives an empty list, not null.
        /// </summary>
        public static List<string> GetAllProductListInTF(string strConnectionString)
        {
            List<string> lstReturn = new List<string>();

            MainClass M = new MainClass(strConnectionString);

            Collection<sTelsaFrameWorkInputs> I = new Collection<sTelsaFrameWorkInputs>();
            I.Add(new sTelsaFrameWorkInputs(eCommandType.GetListOfTableRelation, "5ac8bd54-23c0-4972-afca-a83bf8d2478a", ""));

            List<clsSharedColumnTelsaFrameWork_CacheRow> lstOut = M.MainFunc(I);
            List<clsSharedColumnTelsaFrameWork_CacheRow> R = lstOut.ToList();

            M.Close();

            for (int i = 0; i < R.Count(); i++)
            {
                lstReturn.Add(R[i].m_strId);
            }

            return lstReturn;
        }


        #endregion
        
    }
}
