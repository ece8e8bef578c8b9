/*
 * Parses one format entry of the form start:NAME_setting:end; an empty start or end becomes -1,
 * which tells the decoder to find that edge by spaces.
 */
using System;
using System.Linq;

namespace VelraTor
{
    public class clsPatternFormat
    {
        public string m_strName;
        public string m_strSetting;
        public int m_iStart;
        public int m_iEnd;

        /// <summary>
        /// An entry without exactly three colon parts, or with non-numeric offsets, is logged and
        /// left with zero offsets and a null name, keeping any start parsed before the failure.
        /// Example: ":DATE_dmy:" gives -1, DATE, dmy and -1.
        /// </summary>
        public clsPatternFormat(string strFormat)
        {
            string[] arr = strFormat.Split(':');

            if (arr.Length == 3)
            {
                try
                {
                    m_iStart = arr[0] == "" ? -1 : Convert.ToInt32(arr[0]);

                    if (arr[1].Contains("_"))
                    {
                        string[] arr2 = arr[1].Split('_');
                        m_strName = arr2[0];
                        m_strSetting = arr2[1];
                    }
                    else
                    {
                        m_strSetting = "";
                        m_strName = arr[1];
                    }

                    m_iEnd = arr[2] == "" ? -1 : Convert.ToInt32(arr[2]);
                }
                catch
                {
                    clsMain.m_Log.AddErrorLog("Not correct format! " + strFormat);
                }
            }
            else
            {
                clsMain.m_Log.AddErrorLog("Not correct format! " + strFormat);
            }
        }

    }
}
