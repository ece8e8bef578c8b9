/*
 * Appends raw call-center messages to text files under a root directory. The root is chosen once
 * from general settings. When the configured host is this machine or contains "local", the target
 * directory is used as is. Otherwise the code authenticates against the remote host and uses its
 * administrative share. If that fails, it falls back to the application's own directory. Files are
 * grouped by port and by the Persian date of each message.
 */
using System;
using System.Linq;
using MSIAuthentication;
using System.IO;
using System.Globalization;
using System.Reflection;
using DraleDor;

namespace Telsa4CallCenterDecoder
{
    internal class clsWriteToFile
    {
        #region Data
        string m_strDirectoryRoot = "";
        #endregion

        #region Main Routines
        public clsWriteToFile()
        {
            try
            {
                // If GetTarget throws, the catch below logs the error and the root stays "". Later
                // paths are then relative to the working directory.
                m_strDirectoryRoot = GetTarget() + "CallCenterRecord\\WriteToFile\\";
                if (!Directory.Exists(m_strDirectoryRoot))
                {
                    Directory.CreateDirectory(m_strDirectoryRoot);
                }
                if (!Directory.Exists(m_strDirectoryRoot))
                {
                    Directory.CreateDirectory(m_strDirectoryRoot);
                }
                clsMain.m_Log.AddReportLog("Root Directory for Write : " + m_strDirectoryRoot, 1, 3);
            }
            catch (Exception ex)
            {
                clsMain.m_Log.AddExceptionLog("Root Directory for Write : " + m_strDirectoryRoot + ". ex: " + ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// The last character of the target directory is forced to a backslash so that folder names
        /// can be appended directly.
        /// </summary>
        string GetTarget()
        {
            clsGeneralSetting general = new clsGeneralSetting(clsMain.m_strConnectionString);

            string strIP = general.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1);
            string strUserName = general.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", 1); ;
            string strPassword = general.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", 1);
            string strTargetDir = general.GetStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", 1);
            strTargetDir = strTargetDir + (strTargetDir.EndsWith("\\") ? "" : "\\");

            if (strIP.ToLower() == System.Environment.MachineName.ToLower() ||
                strIP.ToLower().Contains("local"))
            {
                return strTargetDir;
            }
            else
            {
                bool r = clsAuthentication.IsAuthenticated(strIP, strUserName, strPassword, true, false);
                if (r)
                {
                    // The drive colon becomes '$' to form an administrative share. For example,
                    // host "srv" with directory "D:\Data\" gives "\\srv\D$\Data\".
                    return @"\\" + strIP + @"\" + strTargetDir.Replace(@":", @"$");
                }
                else
                {
                    clsMain.m_Log.AddReportLog("Can not connect to ArchiveServer WriteToFile", 1, 3);
                    string strApplicationDir = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                    if (!(strApplicationDir[strApplicationDir.Length - 1] == '\\'))
                    {
                        strApplicationDir = strApplicationDir + "\\";
                    }
                    return strApplicationDir;
                }
            }
        }

        /// <summary>
        /// iDate is a Gregorian yyyyMMdd number. Its Persian year, month and day name the folders.
        /// The file itself keeps the Gregorian number, giving root\Type_Name\yyyy\MM\dd\iDate.txt.
        /// </summary>
        public void AddData(string strPhysicalLayerType, string strPhysicalLayerId, string strPhysicalLayerName, int iDate, string strRawData)
        {
            int iYear = Convert.ToInt32(iDate.ToString().Substring(0, 4));
            int iMonth = Convert.ToInt32(iDate.ToString().Substring(4, 2));
            int iDay = Convert.ToInt32(iDate.ToString().Substring(6, 2));
            DateTime dt = new DateTime(iYear, iMonth, iDay);
            PersianCalendar pc = new PersianCalendar();
            int iPerYear = pc.GetYear(dt);
            int iPerMonth = pc.GetMonth(dt);
            int iPerDay = pc.GetDayOfMonth(dt);

            string strFileDir = m_strDirectoryRoot + strPhysicalLayerType + "_" + strPhysicalLayerName+"\\" + iPerYear.ToString("0000") + "\\" + iPerMonth.ToString("00") + "\\" +
                                iPerDay.ToString("00") + "\\";
            if (!Directory.Exists(strFileDir))
            {
                Directory.CreateDirectory(strFileDir);
            }

            string strFileFullName = strFileDir + iDate+ ".txt";

            // Opens the file in append mode for each message and closes it right away. Each call
            // adds one line of the form "id>>raw".
            StreamWriter sw = new StreamWriter(strFileFullName, true);
            sw.WriteLine(strPhysicalLayerId + ">>" + strRawData);
            sw.Close();
        }
        #endregion
    }
}
