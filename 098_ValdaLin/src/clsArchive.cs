using LanriLio;
using System;
using System.IO;
using System.Threading;

namespace ValdaLin
{
    /// <summary>
    /// Moves each recording that a recorder server left in its path into the archive folder of its
    /// call (root\date\server\Card x Channel n\) and writes the call into its month's table.
    /// </summary>
    class clsArchive
    {
        public clsArchiveSetting m_Setting;

        public clsArchive(string strConnectionString)
        {
            m_Setting = new clsArchiveSetting(strConnectionString);
        }

        public bool ConnectToArchiveServer()
        {
            return m_Setting.ReadSetting()
                && clsMain.ConnectToTheComputer(m_Setting.GetArchiveServerName(), m_Setting.GetArchiveServerUsername(), m_Setting.GetArchiveServerPassword(), true);
        }

        /// <summary>One pass over the files under strPath; waits 5 s when none was archived.</summary>
        public void Archive(clsRecorderServerPath.eRecordServerType eType, int iRecorderServerId, string strRecorderServerName, string strPath, bool bShadow, clsAsteriskManager.clsAsteriskCallInfo aci)
        {
            int iArchived = 0;
            if (Directory.Exists(strPath))
                foreach (string strFile in Directory.GetFiles(strPath, "*", SearchOption.AllDirectories))
                    if (ArchiveFile(eType, iRecorderServerId, strRecorderServerName, strFile, aci))
                        iArchived++;
            if (iArchived == 0)
                Thread.Sleep(5000);
        }

        bool ArchiveFile(clsRecorderServerPath.eRecordServerType eType, int iRecorderServerId, string strRecorderServerName, string strFile, clsAsteriskManager.clsAsteriskCallInfo aci)
        {
            try
            {
                clsCallInfo ci = new clsCallInfo();
                string strLastDirectory = "", strRoot = m_Setting.GetArchivePath(), strPointer = m_Setting.GetGeneralSettingPointer();
                bool bOk;
                if (eType == clsRecorderServerPath.eRecordServerType.eAsterisk)
                    bOk = clsRSAsterisk.DecodeFile(ref strFile, iRecorderServerId, strRecorderServerName, ref ci, strPointer, strRoot, ref strLastDirectory, aci);
                else if (eType == clsRecorderServerPath.eRecordServerType.eSIP)
                    bOk = clsRSSIP.DecodeFile(ref strFile, iRecorderServerId, strRecorderServerName, ref ci, strPointer, strRoot, ref strLastDirectory);
                else if (IsTHW64(strFile))
                    bOk = clsRSTHW64.DecodeFile(strFile, iRecorderServerId, strRecorderServerName, ref ci, strPointer, strRoot, ref strLastDirectory);
                else
                    bOk = clsRSTHW32.DecodeFile(strFile, iRecorderServerId, strRecorderServerName, ref ci, strPointer, strRoot, ref strLastDirectory);
                if (!bOk)
                    return false;

                if (ci.m_strFileName.Length == 0)
                    clsRSShare.GetFileName(strFile, ref ci.m_strFileName);
                string strDirectory = clsMain.g_SqlMng.GetPath(ci.m_strLocationID);
                Directory.CreateDirectory(strDirectory);
                string strTarget = strDirectory + ci.m_strFileName + Extension(ci.m_nSaveType);
                File.Move(strFile, strTarget);
                clsMain.g_LogMng.AddReportLog("Archive " + strFile + " to " + strTarget, 1, 3);
                return clsMain.g_SqlMng.InsertIntoCallInfo(ci);
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog("Archive " + strFile + ". ex: " + ex.Message, 1, 3);
                return false;
            }
        }

        /// <summary>The extension that the programs reading the call rows give its SaveType.</summary>
        static string Extension(TFileType nSaveType)
        {
            switch (nSaveType)
            {
                case TFileType.bin: return ".BIN";
                case TFileType.tls: return ".tls";
                case TFileType.mp3: return ".MP3";
                default: return ".WAV";
            }
        }

        static bool IsTHW64(string strFile)
        {
            try
            {
                return CGeneral.IsTHW64BitHeader(strFile);
            }
            catch
            {
                return false;
            }
        }
    }
}
