/*
 * Drains call records left as text files in a year, month and day folder tree, passing each
 * through the same decode, database insert and broadcast steps the serial and TCP readers use. A
 * constructor resolves the base folder with GetTarget, chooses the version and starts a thread on
 * CheckExistanceOfFile. That method walks the tree pass after pass, hands each file to DecodeV7 or
 * DecodeV6 by m_iVersion, and deletes folders it finds empty. DecodeV7 deletes a file once it is
 * fully read. Close clears m_bContinu, the flag that both the scan loop and DecodeV7's line loop
 * test.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using VelraTor;
using DraleDor;
using PELRAVELAuthentication;

namespace JalvoVex
{
    internal class clsReadFromFile
    {
        /// <summary>
        /// Built only by the first constructor; the version 6 constructor leaves it null.
        /// </summary>
        clsMain m_CallCenterDecoderEngine;
        /// <summary>
        /// 7 sends files to DecodeV7; the four-argument constructor sets 6, which sends them to
        /// DecodeV6.
        /// </summary>
        int m_iVersion = 7;
        /// <summary>
        /// Set by Close on the caller's thread and read by the scan thread: once false, no new pass
        /// starts and DecodeV7 reads no further lines.
        /// </summary>
        bool m_bContinu = true;
        string m_strDirectory = "";
        /// <summary>
        /// DecodeV7 attaches this id to every record, in place of the id written at the start of
        /// each line.
        /// </summary>
        string m_strPhysicalLayerId = "";
        string m_strPhysicalLayerType = "";
        string m_strPhysicalLayerName = "";

        /// <summary>
        /// Steps run in order: decoder, fields, base folder, folder creation, thread start. If
        /// GetTarget or CreateDirectory throws, the catch logs it with whatever m_strDirectory
        /// holds and no thread is started, so this reader then does nothing.
        /// </summary>
        public clsReadFromFile(string strPhysicalLayerType, string strPhysicalLayerId, string strPhysicalLayerName)
        {
            try
            {
                m_CallCenterDecoderEngine = new clsMain(svrTelsaCallCenterPhsicalLayer.m_Log, svrTelsaCallCenterPhsicalLayer.m_strConnectionString);

                m_strPhysicalLayerId = strPhysicalLayerId;
                m_strPhysicalLayerName = strPhysicalLayerName;
                m_strPhysicalLayerType = strPhysicalLayerType;
                // With type SerialPort, name COM1 and a local share D:\Rec\, the folder is
                // D:\Rec\CallCenterRecord\ReadFromFile\SerialPort_COM1\; GetTarget always ends in
                // a backslash, so the parts join without a separator here.
                m_strDirectory = GetTarget() + "CallCenterRecord\\ReadFromFile\\" + strPhysicalLayerType + "_" + strPhysicalLayerName + "\\";
                if (!Directory.Exists(m_strDirectory))
                {
                    Directory.CreateDirectory(m_strDirectory);
                }
                // Threads are foreground by default, so this one keeps the process running until
                // Close clears the flag and the current pass ends.
                Thread thr = new Thread(new ThreadStart(CheckExistanceOfFile));
                m_bContinu = true;
                thr.Start();
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Directory for Read : " + m_strDirectory,
                             PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
            }
            catch (Exception ex)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog("Directory for Read : " + m_strDirectory + ". ex: " + ex.Message,
                                                                        PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
            }
        }

        /// <summary>
        /// Choosing this overload is what selects version 6. Every such reader uses the same fixed
        /// folder, creates nothing, and starts the scan only if that folder exists at construction;
        /// if it appears later, this reader never scans it.
        /// </summary>
        public clsReadFromFile(string strPhysicalLayerType, string strPhysicalLayerId, string strPhysicalLayerName, bool bVer6)
        {
            try
            {
                m_iVersion = 6;

                m_strPhysicalLayerId = strPhysicalLayerId;
                m_strPhysicalLayerName = strPhysicalLayerName;
                m_strPhysicalLayerType = strPhysicalLayerType;
                m_strDirectory = GetTarget() + @"CallCenterRecord\Read\V6\";

                if (Directory.Exists(m_strDirectory))
                {
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Threre are some file of version 6 for reading.",
                                       PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                    Thread thr = new Thread(new ThreadStart(CheckExistanceOfFile));
                    m_bContinu = true;
                    thr.Start();
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Directory for Read : " + m_strDirectory,
                                 PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                }
            }
            catch (Exception ex)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog("Directory for Read : " + m_strDirectory + ". ex: " + ex.Message,
                                                                        PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
            }
        }

        /// <summary>
        /// Each pass walks years, months, days and then files. Only the top-level listing is
        /// wrapped in try; failures while listing months, days or files are not caught here. A pass
        /// that found folders starts the next pass straight away.
        /// </summary>
        void CheckExistanceOfFile()
        {
            svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Start file reader : " + m_strDirectory,
                                                                           PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);

            while (m_bContinu)
            {
                // first we have year   , like \2018\
                // A folder that can't be read (archive share away) is logged and counts as empty.
                string[] strYearDirectory = new string[0];
                try
                {
                    strYearDirectory = Directory.GetDirectories(m_strDirectory);
                }
                catch (Exception ex)
                {
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog("Directory for Read : " + m_strDirectory + ". ex: " + ex.Message,
                                                                            PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                }

                // second we have month , like \2018\4
                if (strYearDirectory.Count() != 0)
                {
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("There are " + strYearDirectory.Count().ToString() + " year directories to read",
                                                                        PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                }
                // The 10 s pause stops an idle reader from listing the folder without rest.
                if (strYearDirectory.Count() == 0)
                {
                    Thread.Sleep(10000);
                    continue;
                }

                foreach (string strDirectory in strYearDirectory)
                {
                    string strDir = new DirectoryInfo(strDirectory).Name;

                    string[] strMontheDirectory = Directory.GetDirectories(strDirectory);
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("There are " + strMontheDirectory.Count().ToString() + " month directories to read",
                                                            PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                    // An empty year folder costs a 10 s pause before the delete; if a month folder
                    // appears during the pause, the delete fails and the folder is read on a later
                    // pass.
                    if (strMontheDirectory.Count() == 0)
                    {
                        Thread.Sleep(10000);
                        DeleteEmptyDirectory(strDirectory);
                        continue;
                    }
                    // third we have day , like \2018\4\10
                    foreach (string strMonthDir in strMontheDirectory)
                    {
                        string strMon = new DirectoryInfo(strMonthDir).Name;

                        string[] strDayDirectory = Directory.GetDirectories(strMonthDir);
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("There are " + strDayDirectory.Count().ToString() + " day directories to read",
                                                                              PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                        if (strDayDirectory.Count() == 0)
                        {
                            Thread.Sleep(10000);
                            DeleteEmptyDirectory(strMonthDir);
                            continue;
                        }
                        foreach (string strDayDir in strDayDirectory)
                        {
                            string strDay = new DirectoryInfo(strDayDir).Name;

                            // Since DecodeV7 deletes finished files, a day folder is usually found
                            // empty on the next pass and removed then; its month and year folders
                            // go on the passes after that, each after its own 10 s pause.
                            string[] strFiles = Directory.GetFiles(strDayDir);

                            svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("There are " + strFiles.Count().ToString() + " files to read",
                                                                          PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                            if (strFiles.Count() == 0)
                            {
                                Thread.Sleep(10000);
                                DeleteEmptyDirectory(strDayDir);
                                continue;
                            }

                            // finaly we have files
                            foreach (string strFile in strFiles)
                            {
                                // Names are joined as written: folders 2018, 4 and 10 give
                                // "2018410", which DecodeV7 turns into the number 2018410.
                                string strDate = strDir + strMon + strDay;

                                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("ver : " + m_iVersion + " " + strDate + ", " + strFile,
                                                                                PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);

                                if (m_iVersion == 7)
                                    DecodeV7(strDate, strFile);
                                else
                                    DecodeV6(strFile);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns the base folder, always ending in a backslash. It is the configured share as-is
        /// when the configured host is this machine or contains "local", a UNC path to the share
        /// after a successful login to any other host, or the executable's folder when that login
        /// fails. The settings store is queried on every call.
        /// </summary>
        string GetTarget()
        {
            clsGeneralSetting db = new clsGeneralSetting(svrTelsaCallCenterPhsicalLayer.m_strConnectionString);
            string ip = db.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1);
            string username = db.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", 1);
            string password = db.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", 1);

            string strFileShare = db.GetStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", 1);
            strFileShare += strFileShare.EndsWith(@"\") ? "" : @"\";

            // Compared in lower case, so the machine name matches in any casing and a host such as
            // localhost matches through Contains.
            if (ip.ToLower() == System.Environment.MachineName.ToLower() || ip.ToLower().Contains("local"))
            {
                return strFileShare;
            }
            else
            {
                if (clsAuthentication.IsAuthenticated(ip, username, password, true, false))
                {
                    // Host srv with share D:\Rec\ gives \\srv\D$\Rec\: every colon becomes $,
                    // turning the drive into its administrative share.
                    string tgtD = @"\\" + ip + @"\" + strFileShare.Replace(":", @"$");
                    return tgtD;
                }
                else
                {
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Can not connect to ArchiveServer ReadFromFile",
                                                               PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                    // With the first constructor, the folder tree is then created under the
                    // program's own directory and scanned there.
                    string strAppFolder = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                    if (strAppFolder[strAppFolder.Length - 1] != '\\')
                        strAppFolder += '\\';
                    return strAppFolder;

                }
            }
        }

        void DecodeV6(string strFileName)
        {
        }

        /// <summary>
        /// Deletes a folder that was found empty. One that is not empty any more stays, and the
        /// next pass reads it.
        /// </summary>
        static void DeleteEmptyDirectory(string strDirectory)
        {
            try
            {
                // The non-recursive Delete throws IOException when the folder has content, and
                // that case is ignored; other exception types are not caught here and reach the
                // scan loop.
                Directory.Delete(strDirectory);
            }
            catch (IOException)
            {
            }
        }

        /// <summary>
        /// Processes one line at a time: the text after &gt;&gt; is decoded, stored under the
        /// folder date, sent decoded, sent raw as id||message to reporter clients and sent raw to
        /// m_WriteToTcp, in that order. An exception at any step skips the rest of the file through
        /// the catch.
        /// </summary>
        void DecodeV7(string strDate, string strFileName)
        {
            StreamReader sr = null;
            try
            {
                // Converted before the file is opened, so a folder name that is not a number
                // throws into the catch and leaves the file untouched, to be tried again on each
                // pass.
                int iDate = Convert.ToInt32(strDate);
                svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog(string.Format("Date : {0}", iDate),
                                                           PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);

                sr = new StreamReader(strFileName);
                // Checking the flag between lines lets Close stop the read without splitting a
                // record.
                while (!sr.EndOfStream && m_bContinu)
                {
                    string strLine = sr.ReadLine();
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Line : " + strLine,
                                                                                     PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                    // Blank lines and lines without >> are logged and skipped; nothing is stored
                    // for them.
                    if (strLine.Length > 0 && strLine.Contains(">>"))
                    {
                        // Splits at the first >>: "12>> A B " gives id "12" and message "A B". The
                        // id part is only logged.
                        int iChangeLine = strLine.IndexOf(">>");
                        string strPortLayerId = strLine.Substring(0, iChangeLine);
                        string strMsg = strLine.Substring(iChangeLine + 2, strLine.Length - iChangeLine - 2).Trim();
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("PhysicalLayerId = " + strPortLayerId + ", Raw Msg = " + strMsg,
                                                                                        2, PELRAVELLog.clsLog.LEVEL_THREE);
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Read data from File: " + strMsg,
                                                                                PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);

                        // Apostrophes become colons in the decoded and stored text only; the two
                        // raw sends below use strMsg with its apostrophes.
                        clsDecodedMessage objDecodedMessage = m_CallCenterDecoderEngine.Decode(strMsg.Replace("'", ":"), m_strPhysicalLayerId);
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Decoded Msg", 2, PELRAVELLog.clsLog.LEVEL_THREE);
                        svrTelsaCallCenterPhsicalLayer.m_Database.InsertDecodedMsg(iDate, m_strPhysicalLayerId,
                                                                                strMsg.Replace("'", ":"),
                                                                                objDecodedMessage.m_iStatus,
                                                                                objDecodedMessage.m_iStartDate, objDecodedMessage.m_iStartTime,
                                                                                objDecodedMessage.m_strExt, objDecodedMessage.m_strCo, objDecodedMessage.m_iDirection,
                                                                                objDecodedMessage.m_strCallNumber, objDecodedMessage.m_strCallerID, objDecodedMessage.m_iRing,
                                                                                objDecodedMessage.m_iDuration, objDecodedMessage.m_bIsInternal, objDecodedMessage.m_bIsTransfer, objDecodedMessage.m_bIsNotAnswer);
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Inserted in DB Msg",
                                                                        PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);

                        svrTelsaCallCenterPhsicalLayer.SendDecodedMessage(m_strPhysicalLayerId, m_strPhysicalLayerName, objDecodedMessage);
                        svrTelsaCallCenterPhsicalLayer.m_TcpRawMessageReporter.SendMsgToAllAuthenticationClient(m_strPhysicalLayerId + "||" + strMsg);
                        svrTelsaCallCenterPhsicalLayer.m_WriteToTcp.SendData(strMsg);
                    }
                    else
                    {
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Incorrect format in line",
                                                                          PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                    }
                }

                // The file is deleted only after the loop ends. If an exception occurs mid-file,
                // the file stays, and the next pass reads it again from its first line.
                // If Close stopped the loop early, only the unread lines are kept in the file.
                if (sr.EndOfStream)
                {
                    sr.Close();
                    File.Delete(strFileName);
                }
                else
                {
                    // An empty file takes the delete branch. If Close came before the first line,
                    // the whole text is read back here and the file is rewritten with the same
                    // content.
                    string strRest = sr.ReadToEnd();
                    sr.Close();
                    File.WriteAllText(strFileName, strRest);
                }

            }
            catch (Exception ex)
            {
                // Closing here releases the file handle, so the file can be opened again on the
                // next pass.
                if (sr != null)
                    sr.Close();
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog("Read File : " + strFileName + ". ex: " + ex.Message,
                                                                        PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                // The pause stops a file that fails on every pass from spinning the scan loop at
                // full speed.
                Thread.Sleep(1000);
            }
        }

        /// <summary>
        /// Only clears the flag and does not wait. The scan thread finishes its current pass, and
        /// each file it still reaches is opened, reads no lines and is rewritten with the same
        /// text, or deleted if empty.
        /// </summary>
        public void Close()
        {
            m_bContinu = false;
        }
    }
}
