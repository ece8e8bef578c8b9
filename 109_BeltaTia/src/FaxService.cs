/*
 * Runs a Windows service whose start-up opens a log in the executable's folder, reads a connection
 * string from cs.txt there and starts one worker thread. The worker waits, in order, for a working
 * database connection, a valid fax licence and a successful file-server login. It then polls the
 * database every half second for unprocessed call recordings, runs fax detection on each one whose
 * channel allows it, and writes the outcome back through clsSql. OnStop clears the shared
 * m_bContinue flag, which every loop in Job tests, so the thread drops out of whichever loop it is
 * in and returns.
 */
using System;
using System.Data;
using System.IO;
using System.Reflection;
using System.ServiceProcess;
using System.Threading;

namespace BeltaTia
{
    public partial class FaxService : ServiceBase
    {
        private clsLog m_Log;
        private clsSql m_Sql;
        /// <summary>
        /// Folder of the running assembly, ending in a backslash unless empty. The log, cs.txt and
        /// the detection converter are all located from it by plain string concatenation.
        /// </summary>
        private string m_strTarget = "";
        /// <summary>
        /// OnStop clears this flag. The worker thread reads it at the top of each of its loops, so
        /// clearing it lets the thread leave its current loop and finish.
        /// </summary>
        bool m_bContinue = true;

        public FaxService()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The order matters: m_strTarget must exist before the log is created, and the log before
        /// GetConnectionString, whose catch writes to m_Log. If the connection string is empty, no
        /// worker starts and m_Sql stays null.
        /// </summary>
        protected override void OnStart(string[] args)
        {
            m_strTarget = GetTarget();
            m_Log = new clsLog(m_strTarget, "BeltaTia.log");
            string strConnectionString = GetConnectionString(m_strTarget);
            if (strConnectionString.Length == 0)
            {
                m_Log.AddLog("Connection String is empty.");
            }
            else
            {
                m_Log.AddLog("ConnectionString is read.");
                m_Sql = new clsSql(strConnectionString);
                // Job runs on its own thread so OnStart returns at once while the worker may wait
                // indefinitely for the database, the licence or the file server.
                Thread oThread = new Thread(new ThreadStart(Job));
                oThread.Start();
            }
        }

        /// <summary>
        /// Closes the log and signals the worker but does not wait for the thread to finish.
        /// </summary>
        protected override void OnStop()
        {
            m_Log.Close();
            m_bContinue = false;

        }


        /// <summary>
        /// Appends a backslash so callers can add file names directly. For example, C:\Svc becomes
        /// C:\Svc\, and a path that already ends in a backslash is left as it is.
        /// </summary>
        private string GetTarget()
        {
            string strRetTarget = "";
            Assembly assembly = Assembly.GetExecutingAssembly();
            strRetTarget = Path.GetDirectoryName(assembly.Location);
            if (strRetTarget.Length > 0)
            {
                if (!strRetTarget.EndsWith(@"\"))
                {
                    strRetTarget += @"\";
                }
            }
            return strRetTarget;
        }

        /// <summary>
        /// Reads the whole of cs.txt, untrimmed, as the connection string. Any read error is logged
        /// and returns an empty string, which OnStart treats as a missing connection string.
        /// </summary>
        private string GetConnectionString(string strTarget)
        {
            try
            {
                StreamReader sr = new StreamReader(strTarget + "cs.txt");
                string sRet = sr.ReadToEnd();
                sr.Close();
                return sRet;
            }
            catch (Exception ex)
            {
                m_Log.AddLog("exception in reading ConnectionString : " + ex.Message);
                return "";
            }
        }


        /// <summary>
        /// Each stage blocks until it succeeds or the service stops. The connection is retried
        /// every 4 s, the licence every 1 s and the file-server login every 1 s, then the polling
        /// loop runs until m_bContinue is cleared.
        /// </summary>
        private void Job()
        {
            string strLog = "";
            while (m_bContinue && !m_Sql.CheckConnectionString(ref strLog))
            {
                m_Log.AddLog("Connection String not correct : " + strLog);
                Thread.Sleep(4000);
                continue;
            }

            m_Log.AddLog("Connection String is Ok");

            m_Log.AddLog("Start...");

            m_Log.AddLog("Check License...");

            // strLog serves every clsSql call as its message channel. It is cleared before the
            // stages that test its length, so an earlier message cannot make a later call look
            // failed.
            strLog = "";
            while (m_bContinue)
            {
                if (m_Sql.HasLicence(ref strLog))
                {
                    m_Log.AddLog("License is Ok");
                    break;
                }

                m_Log.AddLog(strLog);
                Thread.Sleep(1000);
            }

            m_Log.AddLog("Authentication to File Server...");

            //============= File server authenticate=================================
            string strFileServerName = "";
            string strFileServerUser = "";
            string strFileServerPassword = "";
            string strFileServerDecPassword = "";
            // The server name, user and password are read again on every attempt, so corrected
            // settings in the database are picked up without restarting the service.
            while (m_bContinue)
            {
                strFileServerName = m_Sql.GetFileServerName(ref strLog);
                m_Log.AddLog("Server Name : " + strFileServerName);
                strFileServerUser = m_Sql.GetFileServerUser(ref strLog);
                m_Log.AddLog("Server Username : " + strFileServerUser);
                strFileServerPassword = m_Sql.GetFileServerPassword(ref strLog);
                m_Log.AddLog("Server Password : ******");

                // Decrypt expects Base64 text produced by clsStringCipher.Encrypt with this same
                // pass phrase.
                strFileServerDecPassword = clsStringCipher.Decrypt(strFileServerPassword, "PASSPHRASE_PLACEHOLDER");

                // A missing setting comes back as "local", and the login is still attempted with
                // whatever values were returned.
                if (clsAutentiion.clsAuthentication.IsAuthenticated(strFileServerName, strFileServerUser, strFileServerDecPassword))
                {
                    m_Log.AddLog("Is authenticated");
                    break;
                }
                else
                {
                    m_Log.AddLog("No authenticated");
                }

                Thread.Sleep(1000);
            }

            strLog = "";
            while (m_bContinue)
            {

                DataTable dt = m_Sql.GetCallInfo(ref strLog);
                // Success here is judged by strLog staying empty, not by dt being non-null. For
                // that reason the branches below that receive a message clear it again before the
                // next poll.
                if (strLog.Length == 0)
                {
                    m_Log.AddLog("Thera are " + dt.Rows.Count.ToString() + " rows for dprocessing.");
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        try
                        {

                            string strCallInfoId = dt.Rows[i]["TF_Id"].ToString();
                            // A non-numeric ChannelID throws and is caught below, which skips only
                            // this row.
                            int iChannelNum = Convert.ToInt32(dt.Rows[i]["ChannelID"].ToString());
                            string strWavFileName = dt.Rows[i]["Path"].ToString();
                            // The path is used unchanged when the configured server is this
                            // machine or its name contains LOCAL, which includes clsSql's "local"
                            // default. Otherwise the drive letter is mapped to an administrative
                            // share: server FS1 and D:\Rec\a.WAV give \\FS1\D$\Rec\a.WAV.
                            if (strFileServerName.ToUpper() == Environment.MachineName.ToUpper() || strFileServerName.ToUpper().Contains("LOCAL"))
                            {
                            }
                            else
                            {
                                strWavFileName = @"\\" + strFileServerName + @"\" + strWavFileName.Replace(":", "$");
                            }

                            // Channels with detection switched off, channels missing from
                            // OfflineChannel, and channels whose setting cannot be read are all
                            // marked m_cNoFaxSetting (-1). That stops them being selected again.
                            if (m_Sql.GetFaxDetectionSetting(iChannelNum, ref strLog))
                            {
                                m_Log.AddLog("Path : " + strWavFileName);

                                m_Log.AddLog("FaxDetection Setting is ok for ChannelId " + iChannelNum.ToString());
                                int iPageCount = 0;
                                string strProtocol = "";
                                string strError = "";

                                m_Log.AddLog("Start FaxDetection");
                                int iRet = DetectFax(strWavFileName, ref iPageCount, ref strProtocol, ref strError);
                                m_Log.AddLog("End FaxDetection, return value : " + iRet.ToString());
                                // Only the fax outcome passes a new Guid, which makes SetIsFax
                                // insert an OfflineFax row. The other outcomes pass an empty fax
                                // id, so only the call row is updated.
                                switch (iRet)
                                {
                                    case clsIsFaxStatus.m_cNoFax:
                                        if (m_Sql.SetIsFax(strCallInfoId, clsIsFaxStatus.m_cNoFax, "", 0, "", ref strLog))
                                        {
                                            m_Log.AddLog("Update IsFax to NoFax > " + strWavFileName);
                                        }
                                        else
                                        {
                                            m_Log.AddLog("Error in Update IsFax to NoFax : " + strLog + " > " + strWavFileName);
                                            strLog = "";
                                        }
                                        break;
                                    case clsIsFaxStatus.m_cIsFax:
                                        if (m_Sql.SetIsFax(strCallInfoId, clsIsFaxStatus.m_cIsFax, m_Sql.CreateGuid(), iPageCount, strProtocol, ref strLog))
                                        {
                                            m_Log.AddLog("Update IsFax to IsFax > " + strWavFileName);
                                        }
                                        else
                                        {
                                            m_Log.AddLog("Error in Update IsFax to IsFax : " + strLog + " > " + strWavFileName);
                                            strLog = "";
                                        }
                                        break;
                                    case clsIsFaxStatus.m_cError:
                                        if (m_Sql.SetIsFax(strCallInfoId, clsIsFaxStatus.m_cError, "", 0, "", ref strLog))
                                        {
                                            m_Log.AddLog("Update IsFax to Error : " + strError + " > " + strWavFileName);
                                        }
                                        else
                                        {
                                            m_Log.AddLog("Error in Update IsFax to Error : " + strLog + " > " + strWavFileName);
                                            strLog = "";
                                        }
                                        break;
                                }
                            }
                            else
                            {
                                if (strLog.Length != 0)
                                {
                                    m_Log.AddLog("Error in Getting Setting for ChannelId " + iChannelNum.ToString() + " : " + strLog);
                                    strLog = "";
                                }
                                if (m_Sql.SetIsFax(strCallInfoId, clsIsFaxStatus.m_cNoFaxSetting, "", 0, "", ref strLog))
                                {
                                    m_Log.AddLog("Update IsFax to NoFaxSetting > " + strWavFileName);
                                }
                                else
                                {
                                    m_Log.AddLog("Error in Update IsFax to NoFaxSetting : " + strLog + " > " + strWavFileName);
                                    strLog = "";
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            // The error is logged and the loop moves on. The row keeps IsFax null,
                            // so GetCallInfo returns it again on the next poll.
                            m_Log.AddLog("Exception in Main Job : " + ex.Message);
                        }
                    }
                }
                else
                {
                    m_Log.AddLog("Error in Getting CallInfo Tbl : " + strLog);
                    strLog = "";
                }

                // Pauses half a second between polls, including after a failed query.
                Thread.Sleep(500);
            }
        }


        /// <summary>
        /// Converts the recording to a TIFF file beside it and maps the result. Converter code 0
        /// with a nonzero page count means fax, code 0 with 0 pages means no fax, and any other
        /// code or an exception means error. iPageNumber and strProtocol carry the converter's
        /// output back to Job.
        /// </summary>
        private int DetectFax(string strWavAlaw, ref int iPageNumber, ref string strProtocol, ref string strError)
        {
            try
            {
                bsp_m_api.bsp_m_api bspMApi = new bsp_m_api.bsp_m_api(13630222, m_strTarget);
                // Replaces the last three characters with "Tif", so \\FS1\D$\Rec\a.WAV becomes
                // \\FS1\D$\Rec\a.Tif. A name shorter than three characters throws and is reported
                // as m_cError.
                string strTifFile = strWavAlaw.Remove(strWavAlaw.Length - 3, 3) + "Tif";
                string strFileInfo = "";
                int iRet = bspMApi.Convert(strWavAlaw, strTifFile, ref strFileInfo, ref strProtocol, ref strError);
                if (iRet == 0)
                {
                    // The converter returns the page count as text. Text that is not a number
                    // throws and becomes m_cError.
                    iPageNumber = Convert.ToInt32(strFileInfo);
                    if (iPageNumber == 0)
                    {
                        m_Log.AddLog(strWavAlaw + " is not Fax.");
                        return clsIsFaxStatus.m_cNoFax;
                    }
                    m_Log.AddLog(strWavAlaw + " is Fax.");
                    return clsIsFaxStatus.m_cIsFax;
                }
                else
                {
                    m_Log.AddLog("Error in FaxDetection : " + strWavAlaw + " : " + strError);
                    return clsIsFaxStatus.m_cError;
                }
            }
            catch (Exception ex)
            {
                m_Log.AddLog("Exception in FaxDetection : " + strWavAlaw + " : " + ex.Message);
                return clsIsFaxStatus.m_cError;
            }

        }


    }
}
