/*
 * Represents one storage folder of a recorder server and runs the archiving thread for it.
 * StartArchive checks any license the path's server type needs, marks the path started and
 * launches a thread. On that thread, Archive routes to the Norvivex, Asterisk or SIP loop. The
 * loops run until StopArchive clears m_bContinue; the Norvivex and Asterisk loops hand their work
 * to the shared clsMain.g_Archive on each pass. Before their loops, Norvivex and SIP paths are
 * opened through ConnectToRecorderServer, which extracts the computer name from a UNC path.
 */
using BRADATEC;
using System;
using System.IO;
using System.Threading;

namespace ValdaLin
{
    class clsRecorderServerPath
    {
        #region Enums
        public enum eRecordServerType
        {
            eNone = 0,
            eNorvivex = 1,
            eAsterisk = 2,
            eSIP = 3
        }
        /// <summary>
        /// Manager starts only paths in eNone; eStarted and eStoped paths are left alone, so a
        /// stopped path is not restarted.
        /// </summary>
        public enum enumArchiveState
        {
            eNone = 0,
            eStarted = 1,
            eStoped = 2
        }
        #endregion

        #region Fields
        public string m_strId;
        public string m_strPath;
        public string m_strUserName;
        public string m_strPassword;
        public eRecordServerType m_eServerType = eRecordServerType.eNone;
        public bool m_bShadow;
        public bool m_bActive;
        public string m_strRecorderServerPointer;
        /// <summary>
        /// Set to eStarted only when a thread is actually launched, and to eStoped by StopArchive.
        /// </summary>
        public enumArchiveState m_eArchiveState = enumArchiveState.eNone;

        bool m_bContinue;
        Thread m_thArchive;
        #endregion

        public clsRecorderServerPath(string strId, string strPath, string strUserName, string strPassword, eRecordServerType eType, bool bShadow, bool bActive, string strRecorderServerPointer, enumArchiveState eArchiveState)
        {
            m_eArchiveState = eArchiveState;
            m_strId = strId;
            m_strPath = strPath;
            m_strUserName = strUserName;
            m_strPassword = strPassword;
            m_eServerType = eType;
            m_bShadow = bShadow;
            m_bActive = bActive;
            m_strRecorderServerPointer = strRecorderServerPointer;
        }

        /// <summary>
        /// Asterisk and SIP paths need their license check to pass, while every other type starts
        /// without one. When the check fails nothing changes, so the state stays eNone and Manager
        /// calls this again on its next pass.
        /// </summary>
        public void StartArchive(int iRecorderServerId, string strRecorderServerName)
        {
            try
            {
                bool bFlag = false;

                if (m_eServerType == eRecordServerType.eAsterisk)
                {
                    if (TFLicenceGeneralTools.clsCheck.CheckAsterisk(clsMain.g_strConnectionString, false))
                    {
                        bFlag = true;
                    }
                    else
                    {
                        clsMain.g_LogMng.AddReportLog("No license for Asterisk");
                        bFlag = false;
                    }
                }
                else if (m_eServerType == eRecordServerType.eSIP)
                {
                    if (TFLicenceGeneralTools.clsCheck.CheckSIP(clsMain.g_strConnectionString, false))
                    {
                        bFlag = true;
                    }
                    else
                    {
                        clsMain.g_LogMng.AddReportLog("No license for SIP");
                        bFlag = false;
                    }
                }
                else
                {
                    bFlag = true;
                }

                if (bFlag)
                {
                    clsMain.g_LogMng.AddReportLog("Start Archive thread from " + m_strPath);
                    m_bContinue = true;
                    m_eArchiveState = enumArchiveState.eStarted;
                    m_thArchive = new Thread(() => Archive(iRecorderServerId, strRecorderServerName));
                    m_thArchive.Start();
                }
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog("Start Archive from " + m_strPath + ". ex: " + ex.Message);
            }
        }

        /// <summary>
        /// Only clears the flag and sets the state. The thread is not waited for; it leaves its
        /// loop when it next checks m_bContinue.
        /// </summary>
        public void StopArchive()
        {
            try
            {
                clsMain.g_LogMng.AddReportLog("Stop Archive thread from " + m_strPath);
                m_bContinue = false;
                m_eArchiveState = enumArchiveState.eStoped;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog("Start Archive from " + m_strPath + ". ex: " + ex.Message);
            }
        }

        /// <summary>
        /// Dispatches on m_eServerType. For eNone or an unlisted value it only logs, and the thread
        /// ends at once while the state still reads eStarted.
        /// </summary>
        void Archive(int iRecorderServerId, string strRecorderServerName)
        {
            switch (m_eServerType)
            {
                case eRecordServerType.eNone: clsMain.g_LogMng.AddReportLog("Recorder Server Type is not specified : " + strRecorderServerName); break;
                case eRecordServerType.eNorvivex: clsMain.g_LogMng.AddReportLog("Recorder Server Type is Norvivex : " + strRecorderServerName); ArchiveNorvivexRecorderServer(iRecorderServerId, strRecorderServerName); break;
                case eRecordServerType.eAsterisk: clsMain.g_LogMng.AddReportLog("Recorder Server Type is Asterisk : " + strRecorderServerName); ArchiveAsteriskRecorderServer(iRecorderServerId, strRecorderServerName); break;
                case eRecordServerType.eSIP: clsMain.g_LogMng.AddReportLog("Recorder Server Type is SIP : " + strRecorderServerName); ArchiveSIPRecorderServer(iRecorderServerId, strRecorderServerName); break;
                default: break;
            }
        }

        /// <summary>
        /// Retries the connection once per second until it succeeds. It then repeatedly passes the
        /// whole path to g_Archive with a null call record.
        /// </summary>
        void ArchiveNorvivexRecorderServer(int iRecorderServerId, string strRecorderServerName)
        {
            while (!ConnectToRecorderServer(true))
            {
                clsMain.g_LogMng.AddReportLog("Can not connect to TesaRecorderServer : " + m_strPath);
                Thread.Sleep(1000);
            }

            while (m_bContinue)
            {
                try
                {
                    clsMain.g_LogMng.AddReportLog("RecordServer : " + strRecorderServerName + ", Path : " + m_strPath);
                    clsMain.g_Archive.Archive(eRecordServerType.eNorvivex, iRecorderServerId, strRecorderServerName, m_strPath, m_bShadow, null);
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddExceptionLog("Archive from " + m_strPath + ". ex: " + ex.Message);
                }
            }
        }

        void ArchiveAsteriskRecorderServer(int iRecorderServerId, string strRecorderServerIp)
        {
            // Asterisk recordings are first fetched into a local Asterisk folder under the archive
            // target, which is created on first use.
            string strTemp = clsMain.GetTarget() + "Asterisk\\";
            if (!Directory.Exists(strTemp))
            {
                Directory.CreateDirectory(strTemp);
            }

            // Each pass asks the manager for one recording. strTemp goes by ref and may be changed
            // to point at the fetched file, and a null result means nothing is archived that pass.
            clsAsteriskManager asterisk = new clsAsteriskManager();
            while (m_bContinue)
            {
                try
                {
                    clsMain.g_LogMng.AddReportLog("RecordServer : " + strRecorderServerIp + ", Remote Path : " + m_strPath);

                    clsAsteriskManager.clsAsteriskCallInfo aci = asterisk.GetAsteriskFile(strRecorderServerIp, m_strUserName, m_strPassword, ref strTemp);
                    if (aci != null)
                    {
                        clsMain.g_Archive.Archive(eRecordServerType.eAsterisk, iRecorderServerId, strRecorderServerIp, strTemp, m_bShadow, aci);
                    }
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddExceptionLog("Archive from " + m_strPath + ". ex: " + ex.Message);
                }
            }
        }

        /// <summary>
        /// Connects with bIPTest false, then makes sure m_strPath ends in a backslash so the
        /// AudioFiles folder and tapelist.log are built directly under it.
        /// </summary>
        void ArchiveSIPRecorderServer(int iRecorderServerId, string strRecorderServerName)
        {
            while (!ConnectToRecorderServer(false))
            {
                clsMain.g_LogMng.AddReportLog("Can not connect to TesaRecorderServer : " + m_strPath);
                Thread.Sleep(1000);
            }
            if (!m_strPath.EndsWith("\\")) m_strPath += "\\";

            string strAudioFilesPath = m_strPath + (m_strPath.EndsWith("\\") ? "" : "\\") + "AudioFiles\\";
            string strCallsInfoPath = m_strPath + (m_strPath.EndsWith("\\") ? "" : "\\") + "tapelist.log";

            while (m_bContinue)
            {
                try
                {
                    clsMain.g_LogMng.AddReportLog("RecordServer : " + strRecorderServerName + ", Root Path : " + m_strPath);
                    clsMain.g_LogMng.AddReportLog("SIP Decoder have not been repaired yet.");
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddExceptionLog("Archive from " + m_strPath + ". ex: " + ex.Message);
                }
            }
        }

        /// <summary>
        /// آدرس پوشه‌ای که دستگاه باید در آن فایلها را قرار دهد را باز می‌کند
        /// </summary>
        /// <returns></returns>
        bool ConnectToRecorderServer(bool bIPTest)
        {
            //آدرس ضبطگر از شبکه می‌باشد
            if (m_strPath.StartsWith("\\\\"))
            {
                // A path starting with two backslashes is a network share and must be connected
                // before use; any other path counts as connected at once.
                clsMain.g_LogMng.AddReportLog("RecorederServer path is in network : " + m_strPath);
                //\\localhost\A$
                //01234567890
                char[] cPath = m_strPath.ToCharArray();
                string strComputerName = "";
                // The computer name is every character after the two leading backslashes up to the
                // next backslash, so \\REC1\D$\Rec gives REC1.
                for (int i = 0; i < cPath.Length; ++i)
                {
                    if (cPath[i] == '\\')
                    {
                        if (i == 0 || i == 1)
                        {
                            continue;
                        }
                        else
                        {
                            break;
                        }
                    }
                    else
                    {
                        strComputerName += cPath[i];
                    }
                }

                // The stored user name and password are used for the connection, and bIPTest is
                // passed on. A false result here makes the caller wait a second and retry.
                if (clsMain.ConnectToTheComputer(strComputerName, m_strUserName, m_strPassword, bIPTest))
                {
                    clsMain.g_LogMng.AddReportLog("Connected to RecorderServer " + strComputerName);
                    return true;
                }
                else
                {
                    clsMain.g_LogMng.AddReportLog("Can not connect to RecorderServer " + strComputerName + ", So try to connect by IP");
                    return false;
                }
            }
            else
            {
                clsMain.g_LogMng.AddReportLog("RecorederServer path is local : " + m_strPath);
                return true;
            }
        }
    }
}
