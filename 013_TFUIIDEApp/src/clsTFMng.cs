/*
 * Reads framework data for the UI through ZennoLin.MainClass and DraleDor.clsTelsaFramWork: child
 * rows, labels, size, icon name and content kind. Most lookups clear the shared m_listTFInput, add
 * one input made of a command type, the id and a fixed key, and pass the list to MainFunc.
 * Single-value getters return the first row's m_strData, or "" when no row comes back. Because the
 * one input list is reused, each query must finish before the next one starts. GetContentType
 * chains several of these queries to classify content for UCContainer.DoFunction.
 */
using System;
using System.Collections.Generic;

namespace TFUIIDEApp
{
    class clsTFMng
    {
        string m_strConnectionString;
        DraleDor.clsTelsaFramWork m_DBTF;
        ZennoLin.MainClass m_TF;
        /// <summary>
        /// Reusable input list; every query clears it first, so only the current input is sent.
        /// </summary>
        System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs> m_listTFInput = new System.Collections.ObjectModel.Collection<ZennoLin.sTelsaFrameWorkInputs>();
        public clsTFMng(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_TF = new ZennoLin.MainClass(strConnectionString);
            m_DBTF = new DraleDor.clsTelsaFramWork(strConnectionString);
        }
        /// <summary>
        /// Closes the MainClass instance when the garbage collector finalizes this object.
        /// </summary>
        ~clsTFMng()
        {
            m_TF.Close();
        }

        /// <summary>
        /// Returns the child rows stored under this fixed key. GetGroupBox, GetTab and GetTabPage
        /// follow the same pattern with their own keys.
        /// </summary>
        public List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetToolStripButton(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "826cfaf2-a5cc-4cb7-b6d4-5d7285954f69"));
            return m_TF.MainFunc(m_listTFInput, null);
        }
        public List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetGroupBox(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "9eea143f-582f-4331-8f41-191d5b826f23"));
            return m_TF.MainFunc(m_listTFInput, null);
        }
        public List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetTab(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "921160c7-ed01-42cc-be7b-7c84821110d5"));
            return m_TF.MainFunc(m_listTFInput, null);
        }
        public List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetTabPage(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "9386f3a3-e3e9-46cd-b515-25b63d989b78"));
            return m_TF.MainFunc(m_listTFInput, null);
        }

        /// <summary>
        /// Returns the first row's data, or "" when the key has no row. UCContainer.GetText and
        /// frmIDE use "" to fall back to GetEnglish.
        /// </summary>
        public string GetFarsi(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "2821fc02-abea-4eac-ae5f-5469d30fb604"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> l = m_TF.MainFunc(m_listTFInput, null);
            if (l.Count == 0)
                return "";
            return l[0].m_strData;
        }
        public string GetEnglish(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> l = m_TF.MainFunc(m_listTFInput, null);
            if (l.Count == 0)
                return "";
            return l[0].m_strData;
        }
        /// <summary>
        /// Reads the id's own row through the DraleDor object instead of MainFunc; the command id
        /// it fills is not used.
        /// </summary>
        public string GetSelfData(string strTFId)
        {
            string strCommandId = "";
            DraleDor.clsTelsaFramWork.clsRow r = m_DBTF.GetRow(strTFId, ref strCommandId);
            return r.m_strData;
        }

        /// <summary>
        /// Runs one query for height and one for width. Each value falls back to its default when
        /// no row comes back or when the conversion throws. Example: defaults (441, 500) with a
        /// height row of "300" and no width row give (441, 300). A null string converts to 0 rather
        /// than falling back.
        /// </summary>
        public System.Drawing.Size GetSize(string strTFId, int iDefaultWidth, int iDefaultHeight)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "dcd9b66b-d245-49b2-b2cb-844a4123f66f"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lHeight = m_TF.MainFunc(m_listTFInput, null);
            // Clearing the list between the two queries keeps the width query from also sending
            // the height input.
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "fe5fd523-62bf-4b52-9fd5-ac10a889a595"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lWidth = m_TF.MainFunc(m_listTFInput, null);
            int iHeight = iDefaultHeight;
            int iWith = iDefaultWidth;
            if (lHeight.Count > 0)
            {
                try
                {
                    iHeight = Convert.ToInt32(lHeight[0].m_strData);
                }
                catch
                {
                }
            }
            if (lWidth.Count > 0)
            {
                try
                {
                    iWith = Convert.ToInt32(lWidth[0].m_strData);
                }
                catch
                {
                }
            }
            return new System.Drawing.Size(iWith, iHeight);
        }

        string GetIconFileName(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "05705830-4bc2-477e-8829-6429ffba5149"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> l = m_TF.MainFunc(m_listTFInput, null);
            if (l.Count == 0)
                return "";
            return l[0].m_strData;
        }

        /// <summary>
        /// Joins the stored icon file name to a TFIcon folder beside the executing assembly.
        /// Example: "a.ico" gives "&lt;assembly dir&gt;\TFIcon\a.ico". It returns "" when no name
        /// is stored and does not check that the file exists.
        /// </summary>
        public string GetIconPath(string strTFId)
        {
            string strFileName = GetIconFileName(strTFId);
            if (strFileName.Length == 0)
                return "";
            string strTarget = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
            if (strTarget[strTarget.Length - 1] != '\\')
                strTarget += "\\";
            strTarget += "TFIcon\\";
            return strTarget + strFileName;
        }

        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetContent(string strTFId)
        {
            m_listTFInput.Clear();
            m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Child_Data_GetSPO_GuidOfData, strTFId, "3c729959-0790-4f26-a887-88b26b79ed88"));
            return m_TF.MainFunc(m_listTFInput, null);
        }

        /// <summary>
        /// Uses only the first content row. It sets strFunctionTFId to that row's id even when the
        /// result is eNone. It then checks, in order, the row's history-paint rows for a DLL
        /// function or control, its dator rows for a setting and its linker rows for a table; the
        /// first match wins. With no content row the result is eNone and strFunctionTFId is left
        /// unchanged.
        /// </summary>
        public UCContainer.enumContentType GetContentType(string strTFId, ref string strFunctionTFId)
        {
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> l = GetContent(strTFId);
            if (l.Count > 0)
            {
                strFunctionTFId = l[0].m_strId;
                m_listTFInput.Clear();
                m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_CallItself_GetHistoryPaint, l[0].m_strId, ""));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lPaint = m_TF.MainFunc(m_listTFInput, null);
                for (int iLoop = 0; iLoop < lPaint.Count; iLoop++)
                {
                    // Both sides are lower-cased, so the case of the stored id does not matter.
                    if (lPaint[iLoop].m_strId.ToLower() == "9DB00B7A-C12F-480D-9B52-E433E5939EE1".ToLower())
                        return UCContainer.enumContentType.eDll_Function;
                    if (lPaint[iLoop].m_strId.ToLower() == "A83656CC-16B8-4755-9F5E-236E6EF77225".ToLower())
                        return UCContainer.enumContentType.eDll_Control;
                }

                // The DLL checks run first, so a row that also matches a later check is still
                // classified as a DLL.
                m_listTFInput.Clear();
                m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Parent_GetSPO_GuidOfDators, l[0].m_strId, ""));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lDator = m_TF.MainFunc(m_listTFInput, null); 
                for (int iLoop = 0; iLoop < lDator.Count; iLoop++)
                {
                    if (lDator[iLoop].m_strId.ToLower() == "F2691329-FAE3-40A2-BE7F-66B1ED8044F2".ToLower())
                        return UCContainer.enumContentType.eSetting;
                }

                m_listTFInput.Clear();
                m_listTFInput.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eData_Parent_GetSPO_GuidOfLinkers, l[0].m_strId, ""));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lLinker = m_TF.MainFunc(m_listTFInput, null);  
                for (int iLoop = 0; iLoop < lLinker.Count; iLoop++)
                {
                    if (lLinker[iLoop].m_strId.ToLower() == "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3".ToLower())
                        return UCContainer.enumContentType.eTable;
                }
            }
            return UCContainer.enumContentType.eNone;
        }
    }
}
