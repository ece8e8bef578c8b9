/*
 * Loads and saves the archive settings (server name, user name, password, archive folder and size)
 * through a clsGeneralSetting built from the connection string, each setting under its own fixed
 * key. ReadSetting runs the five readers and caches each value in a field, and the public getters
 * return those fields, so they give empty strings or 0 until ReadSetting has run. Some readers
 * also write a corrected value back to the store. Exceptions inside each reader or writer are
 * logged and reported as a false return.
 */
using MSIEncryption;
using MSILog;
using BRADATEC;
using DraleDor;
using LanriLio;
using System;
using System.IO;
using System.Linq;
using System.Runtime.ExceptionServices;

namespace ValdaLin
{
    class clsArchiveSetting
    {
        clsGeneralSetting m_GenSetting = null;
        string m_strGeneralSettingPointer = "e0c60631-a606-4940-81b6-acb600ee31a8";
        string m_strServerName = "";
        string m_strServerUserName = "";
        string m_strServerPassword = "";
        string m_strPath = "";
        /// <summary>
        /// Stays 0 until GetSize succeeds, and keeps its previous value if a later read throws.
        /// </summary>
        int m_iSize = 0;
        
        public clsArchiveSetting(string strConnectionString)
        {
            m_GenSetting = new clsGeneralSetting(strConnectionString);
        }

        /// <summary>
        /// The field is set before the store is updated, so if the update throws, the field already
        /// holds the new path even though false is returned.
        /// </summary>
        bool SetArchivePath(string strPath)
        {
            try
            {
                m_strPath = strPath;
                m_GenSetting.UpdateStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", strPath, 1);
                clsMain.g_LogMng.AddSuccessfullyLog("SetArchivePath : " + strPath, 1, 3);
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("SetArchivePath : " + strPath + "., ex : " + exp.Message, 1, 3);
                return false;
            }
            return true;
        }
        bool SetArchiveSize(int iSize)
        {
            try
            {
                m_iSize = iSize;
                m_GenSetting.UpdateIntValue("67493298-4bf1-484d-b074-461bbcda342e", iSize, 1);
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("SetArchiveSize : " + iSize.ToString() + ". ex: " + exp.Message, 1, 3);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Normalises the stored path. An empty value is replaced by GetDefaultArchivePath and
        /// saved. A value without a trailing backslash gets one and is saved, so "E:\Arch" becomes
        /// "E:\Arch\" and callers can append folder names directly. The folder is then created if
        /// it is missing. If the default path also comes back empty, CreateDirectory throws and
        /// false is returned.
        /// </summary>
        bool GetPath()
        {
            try
            {
                m_strPath = m_GenSetting.GetStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", 1);
                if (m_strPath.Length == 0)
                {
                    clsMain.g_LogMng.AddReportLog("ArchivePath is empty in Database", 1, 3);
                    m_strPath = GetDefaultArchivePath();
                    clsMain.g_LogMng.AddReportLog("Default ArchivePath : " + m_strPath, 1, 3);
                    SetArchivePath(m_strPath);
                }
                else if (!m_strPath.EndsWith(@"\"))
                {
                    m_strPath = m_strPath + @"\";
                    SetArchivePath(m_strPath);
                }
                if (!Directory.Exists(m_strPath))
                {
                    Directory.CreateDirectory(m_strPath);
                    clsMain.g_LogMng.AddReportLog("Create Archive Directory : " + m_strPath, 1, 3);
                }
                return true;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("GetArchivePath : " + m_strPath + ". ex: " + exp.Message, 1, 3);
                return false;
            }
        }
        bool GetSize()
        {
            try
            {
                m_iSize = m_GenSetting.GetIntValue("67493298-4bf1-484d-b074-461bbcda342e", 1);
                return true;
            }
            catch (Exception exp)
            {
                // The logged size is the previously cached value, because the read threw before
                // assignment.
                clsMain.g_LogMng.AddExceptionLog("GetArchiveSize : " + m_iSize.ToString() + ". ex: " + exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// An empty name, or one containing "LOCAL" in any letter case, is replaced by
        /// Environment.MachineName. In that case the stored user name is also overwritten with
        /// "&lt;machine&gt;\Administrator", and GetServerUsername, which ReadSetting runs next,
        /// then reads that value back.
        /// </summary>
        bool GetServerName()
        {
            try
            {
                m_strServerName = m_GenSetting.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1);
                if (m_strServerName.Length == 0 || m_strServerName.ToUpper().Contains("LOCAL"))
                {
                    m_strServerName = Environment.MachineName;
                    m_GenSetting.UpdateStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", m_strServerName, 1);
                    m_GenSetting.UpdateStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", m_strServerName + @"\Administrator", 1);
                }
                return true;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("GetArchiveServerName : " + m_strServerName + ". ex: " + exp.Message, 1, 3);
                return false;
            }
        }
        bool GetServerUsername()
        {
            try
            {
                m_strServerUserName = m_GenSetting.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", 1);
                return true;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("GetArchiveServerUsername : " + m_strServerUserName + ". ex: " + exp.Message, 1, 3);
                return false;
            }
        }
        bool GetServerPassword()
        {
            try
            {
                // Unlike the other string settings, the password is read through the
                // WithEncription variant, and its failure log leaves the value out.
                m_strServerPassword = m_GenSetting.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", 1);
                return true;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog("GetArchiveServerPassword. ex: " + exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Uses &amp;= so every reader runs even after one fails; the result is true only if all
        /// five succeed. Order matters, because GetServerName may rewrite the stored user name
        /// before GetServerUsername reads it.
        /// </summary>
        public bool ReadSetting()
        {
            bool bOk = true;

            bOk &= GetServerName();
            bOk &= GetServerUsername();
            bOk &= GetServerPassword();
            bOk &= GetPath();
            bOk &= GetSize();

            return bOk;
        }
        public string GetArchiveServerName() { return m_strServerName; }
        public string GetArchiveServerUsername() { return m_strServerUserName; }
        public string GetArchiveServerPassword() { return m_strServerPassword; }
        public string GetArchivePath() { return m_strPath; }
        public int GetArchiveSize() { return m_iSize; }
        public string GetGeneralSettingPointer() { return m_strGeneralSettingPointer; }
        /// <summary>
        /// Scans the drives from last to first and takes the first fixed drive with at least
        /// 9,000,000,000 bytes free, falling back to D:\ if none qualifies. The sub-folder is then
        /// appended, so a qualifying E:\ gives "E:\ElriRix\TelsaArchive\". An exception returns an
        /// empty string.
        /// </summary>
        string GetDefaultArchivePath()
        {
            try
            {
                string strPath = "";

                DriveInfo[] drives = DriveInfo.GetDrives();
                
                clsMain.g_LogMng.AddReportLog("drives Count : " + drives.Count().ToString(), 1, 3);
                for (int i = drives.Count() - 1; i >= 0; i--)
                {
                    clsMain.g_LogMng.AddReportLog(drives[i].Name + ", type : " + drives[i].DriveType.ToString(), 1, 3);
                    if (drives[i].DriveType == DriveType.Fixed)
                        if (drives[i].AvailableFreeSpace >= 9000000000)
                        {
                            strPath = drives[i].Name;
                            break;
                        }
                }

                if (strPath.Length == 0)
                {
                    strPath = @"D:\";
                }
                strPath = strPath + @"ElriRix\TelsaArchive\";

                return strPath;
            }
            catch (Exception exp)
            {
                clsMain.g_LogMng.AddExceptionLog(exp.Message, 1, 3);
                return "";
            }
        }
    }
}
