/*
 * Reads setting rows through the framework and turns them into a filter condition. Cache queries
 * go through MainClass.MainFunc with the command list held in m_listInput, while single rows are
 * read through clsTelsaFramWork.GetRow.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using DraleDor;
using ZennoLin;

namespace TFUISetting
{
    class clsTFTools
    {
        private string m_strConnectionString;
        private MainClass m_TF;
        private clsTelsaFramWork m_TFDB;
        /// <summary>
        /// Shared command list; each query clears it before adding its single input, so no earlier
        /// command is sent again.
        /// </summary>
        private Collection<sTelsaFrameWorkInputs> m_listInput = new Collection<sTelsaFrameWorkInputs>();

        public clsTFTools(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_TFDB = new clsTelsaFramWork(strConnectionString);
            m_TF = new ZennoLin.MainClass(strConnectionString); 
        }

        public List<clsSharedColumnTelsaFrameWork_CacheRow> GetSetting(string strSettingTF_Id = "")
        {
            List<clsSharedColumnTelsaFrameWork_CacheRow> listResult = new List<clsSharedColumnTelsaFrameWork_CacheRow>(); ;
            // An empty id asks the cache for all ids under the fixed parent id; any other id reads
            // that one row and copies its id, data and order into a one-item list.
            if (strSettingTF_Id.Length == 0)
            {
                m_listInput.Clear();
                m_listInput.Add(new sTelsaFrameWorkInputs(eCommandType.GetIdsFromCache, "f2691329-fae3-40a2-be7f-66b1ed8044f2",""));
                listResult = m_TF.MainFunc(m_listInput);
            }
            else
            { 
               string strErrMessage = "";
               clsTelsaFramWork.clsRow cls = m_TFDB.GetRow(strSettingTF_Id, ref strErrMessage);

               clsSharedColumnTelsaFrameWork_CacheRow clsRow = new clsSharedColumnTelsaFrameWork_CacheRow();
               clsRow.m_strId = cls.m_strID;
               clsRow.m_strData = cls.m_strData;
               clsRow.m_iOrder = cls.m_iOrder;
               listResult.Add(clsRow);
            }
            return listResult;
        }


        public string GetConditionOnSetting(string strTF_Id)
        {
            string strResult = "";
            m_listInput.Clear();
            m_listInput.Add(new sTelsaFrameWorkInputs(eCommandType.GetTablesRowsIdsFromTablesRows, strTF_Id, "f2691329-fae3-40a2-be7f-66b1ed8044f2"));
            List<clsSharedColumnTelsaFrameWork_CacheRow> listResult =m_TF.MainFunc(m_listInput);

            // Joins one clause per returned id with " or ", e.g. ids a and b give [TFPointer]='a'
            // or [TFPointer]='b'; no ids give an empty string.
            for (int i = 0; i < listResult.Count; i++)
            {
                if (strResult.Length > 0)
                { strResult += " or "; }
                // Doubling single quotes keeps the id inside its quoted literal; a null id adds
                // nothing, giving [TFPointer]=''.
                string strId = listResult[i].m_strId == null ? null : listResult[i].m_strId.Replace("'", "''");
                strResult += "[TFPointer]='" + strId + "'";
                    
            }
            return strResult;
        }
    }
}
