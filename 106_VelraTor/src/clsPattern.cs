/*
 * Holds one decoding pattern as loaded from the database: the raw comma-separated strings plus the
 * lists parsed from them. GetItemsArr turns the format string into clsPatternFormat entries and
 * the other strings into plain string lists, and it must run before any list is read.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace VelraTor
{
    public class clsPattern
    {
        public string m_strPhysicalLayerId;// PhysicalLayer_Id
        public string m_strId;
        public string m_strName;
        public string m_strKeyWord;
        public string m_strFormat;
        public string m_strFilter;
        public string m_strTransfer;
        public string m_strInternal;
        public string m_strNotAnswer;
        public string m_strRowSpliter;
        public int m_iDirection;
        public List<string> m_arrKeyWord = new List<string>();
        public List<clsPatternFormat> m_arrFormat = new List<clsPatternFormat>();
        public List<string> m_arrFilter = new List<string>();
        public List<string> m_arrTransfer = new List<string>();
        public List<string> m_arrInternal = new List<string>();
        public List<string> m_arrNotAnswer = new List<string>();
        public List<string> m_arrRowSpliter = new List<string>();

        /// <summary>
        /// Rebuilds the format list only when the format string is non-empty; with an empty string
        /// the earlier entries stay. Each comma part becomes one entry, malformed parts included.
        /// </summary>
        private void DecodFormat()
        {
            if (m_strFormat.Length > 0)
            {
                m_arrFormat.Clear();
                string[] arr = m_strFormat.Split(',');

                foreach (string strFormat in arr)
                {
                    clsPatternFormat format = new clsPatternFormat(strFormat);
                    m_arrFormat.Add(format);
                }
            }
        }
        /// <summary>
        /// An exception, such as a null string, is logged, and the lists assigned before the
        /// failing step keep their new values.
        /// </summary>
        public void GetItemsArr()
        {
            try
            {
                DecodFormat();

                m_arrKeyWord = Split(m_strKeyWord);
                m_arrFilter = Split(m_strFilter);
                m_arrTransfer = Split(m_strTransfer);
                m_arrInternal = Split(m_strInternal);
                m_arrNotAnswer = Split(m_strNotAnswer);
                m_arrRowSpliter = Split(m_strRowSpliter);
            }
            catch (Exception e)
            {
                clsMain.m_Log.AddExceptionLog(e.Message);
            }
        }

        /// <summary>
        /// Splits on commas, keeping empty parts, e.g. "A,,B" gives A, an empty entry, and B. A
        /// string without commas gives one entry, or none if it is empty.
        /// </summary>
        private List<string> Split(string strItem)
        {
            List<string> arrRes = new List<string>();
            if (strItem.Contains(","))
            {
                string[] arr = strItem.Split(',');

                foreach (string str in arr)
                {
                    arrRes.Add(str);
                }
            }
            else
            {
                if (strItem.Length > 0)
                    arrRes.Add(strItem);
            }

            return arrRes;
        }
    }
}
