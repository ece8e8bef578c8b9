/*
 * Deletes old year and month folders from a file-server archive, on a thread started by the
 * constructor. The thread first waits until the month-count setting is non-zero, then until
 * authentication to the file server succeeds. It keeps the archive path read along with the
 * credentials. Each pass turns the count into a Persian yyyyMM cut-off and walks the archive's
 * year folders, deleting whole years or single month folders that fall at or below it. Stop clears
 * a flag that is checked between waits and passes.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;

namespace ValvaFen
{
    class clsFileRecycling
    {
        private string m_strConnectionString;
        /// <summary>
        /// Starts true and is cleared by Stop. The worker reads it at each loop check.
        /// </summary>
        private bool m_bContinue = true;
        public clsFileRecycling(string strConnectionString)
        {
            this.m_strConnectionString = strConnectionString;
            System.Threading.Thread ThreadJob = new System.Threading.Thread(new System.Threading.ThreadStart(MainJob));
            ThreadJob.Start();
        }
        public void Stop()
        {
            this.m_bContinue = false;
        }
        void MainJob()
        {
            clsMain.g_LogMng.AddReportLog("Start Delete Old Physical Files thread...", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

            int iMonthForSetting = 0;
            // Polls every 10 seconds. A value of 0 means the setting is unset or the read failed.
            while (iMonthForSetting == 0 && m_bContinue)
            {
                iMonthForSetting = GetSettingMonth();
                if (iMonthForSetting == 0)
                {
                    clsMain.g_LogMng.AddReportLog("NO setting for file recycling." , (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                    System.Threading.Thread.Sleep(10000);
                }
                else
                 clsMain.g_LogMng.AddReportLog("Delete Old Physical Files Setting : " + iMonthForSetting, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
            }


            string strArchivePath = "";
            // ConnectToFileServer assigns the archive path on every attempt. The value from the
            // successful attempt is used for all later passes and is not read again.
            while (!ConnectToFileServer(out strArchivePath) && m_bContinue)
            {
                clsMain.g_LogMng.AddReportLog("Cannot conncet to file server", (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);
                System.Threading.Thread.Sleep(10000);
            }

            while (m_bContinue)
            {
                int iDateForDelete = GetDateForSetting(iMonthForSetting);
                clsMain.g_LogMng.AddReportLog("It must be delete the files before "+ iDateForDelete, (sbyte)MSILog.clsLog.MessageTypes.TRACE, (Int64)MSILog.clsLog.MessageDestination.FILE_CONSOLE);

                // An archive that can't be read (share away, path missing or empty) is logged and
                // read again 10 seconds later.
                string[] strDirYear = new string[0];
                try
                {
                    strDirYear = Directory.GetDirectories(strArchivePath);
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddExceptionLog("Directory Archive : " + strArchivePath + ", " + ex.Message);
                    System.Threading.Thread.Sleep(10000);
                }
                // If listing failed, strDirYear stays empty and this pass does nothing beyond the
                // wait above.
                foreach (string strYear in strDirYear)
                {
                    string strYearName = new DirectoryInfo(strYear).Name;
                    // These two folder names are never deleted. Any other non-numeric name makes
                    // Convert.ToInt32 throw, and the catch logs it.
                    if (strYearName != "CallCenterRecord" && strYearName != "BadFormat")
                    {
                        try
                        {
                            // Adding "12" ranks a whole year by its last month. For example,
                            // "1401" becomes 140112, which is <= 140211, so the whole year folder
                            // goes. "1402" becomes 140212, which is above the cut-off, so its
                            // month folders are checked one by one.
                            int iDate = Convert.ToInt32(strYearName + "12");
                            if (iDate <= iDateForDelete)
                            {
                                DeleteDirectories(strYear);
                            }
                            else
                            {
                                string[] strDirMonth = Directory.GetDirectories(strYear);
                                foreach (string strMonth in strDirMonth)
                                {
                                    string strMonthName = new DirectoryInfo(strMonth).Name;
                                    try
                                    {
                                        // The year and folder names are joined as text, so 1402
                                        // and 03 give 140203. A one-digit name such as 3 gives
                                        // 14023, which is below any six-digit cut-off.
                                        int iDateMonth = Convert.ToInt32(strYearName + strMonthName);
                                        if (iDateMonth <= iDateForDelete)
                                        {
                                            DeleteDirectories(strMonth);
                                        }
                                        else
                                        {
                                            // Each month folder that is not yet due adds a
                                            // 10-second pause. This also paces the outer loop.
                                            System.Threading.Thread.Sleep(10000);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        clsMain.g_LogMng.AddExceptionLog("Directory Month : "+  strMonth + ", " + ex.Message);
                                    }
                                }
                            }

                        }
                        catch (Exception ex)
                        {
                            clsMain.g_LogMng.AddExceptionLog("Directory Year : " + strYear + ", "  + ex.Message);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Deletes the files under strDir and recurses into its subfolders, but removes a folder
        /// only when it is already empty at the time of the call. A folder that still held content
        /// is emptied now and removed on a later pass. Returns true only when every file and
        /// subfolder step succeeded.
        /// </summary>
        bool DeleteDirectories(string strDir)
        {
            bool bRes = true;
            // files receives subfolder paths and dirs receives file paths, and the loops below use
            // them that way.
            string[] files = Directory.GetDirectories(strDir);
            string[] dirs = Directory.GetFiles(strDir);
            if (dirs.Count()==0 && files.Count()==0)
            {
                try
                {
                    // This delete is not recursive, so it needs the folder to be empty, which the
                    // check above ensures.
                    Directory.Delete(strDir);
                    clsMain.g_LogMng.AddExceptionLog("Delete directory : " + strDir );
                    return true;
                }
                catch(Exception ex)
                {
                    clsMain.g_LogMng.AddExceptionLog("Delete directory : " + strDir + ", ex : "+ ex.Message);
                    return false;
                }
            }
            else
            {
                foreach (string strFile in dirs)
                {
                    // The &= carries on after a failure, so one locked file does not stop the
                    // other files from being deleted.
                    bRes &= DeleteFile(strFile);
                }

                foreach (string strDirs in files)
                {
                    bRes &= DeleteDirectories(strDirs);
                }
                return bRes;

            }
        }

        bool DeleteFile(string strFile)
        {
            try
            {
                File.Delete(strFile);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog("Delete file : "+ strFile  +", ex : "+ ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Exceptions are swallowed and returned as 0, which keeps MainJob in its first wait loop.
        /// </summary>
        int GetSettingMonth()
        {
            try
            {
                DraleDor.clsGeneralSetting Setting = new DraleDor.clsGeneralSetting(m_strConnectionString);
                return Setting.GetIntValue("389865ef-98fd-4c64-8e28-ad53c962c0a8", 1);
            }
            catch (Exception ex)
            {
                return 0;
            }
        }
        /// <summary>
        /// Example: a setting of 12 in Persian month 1402/05 steps back twelve months to 1401/05,
        /// giving 140105.
        /// </summary>
        int GetDateForSetting(int iMonthForSetting)
        {
            PersianCalendar pc = new PersianCalendar();
            int iMonth;
            int iYear = pc.GetYear(DateTime.Now);
            iMonth = pc.GetMonth(DateTime.Now);
            for (int i = 0; i < iMonthForSetting; i++)
            {
                iMonth = iMonth - 1;
                if (iMonth == 0)
                {
                    iMonth = 12;
                    iYear = iYear - 1;
                }
            }
            return Convert.ToInt32(iYear.ToString("0000") + iMonth.ToString("00"));
        }

        /// <summary>
        /// All four values are read with iSequenceNumber 1 on each call, and only the password uses
        /// the decrypting getter. The out path is assigned before authentication, so it is set even
        /// when false is returned.
        /// </summary>
        bool ConnectToFileServer(out string strArchivePath)
        {
            int iSequenceNumber = 1;
            DraleDor.clsGeneralSetting Key = new DraleDor.clsGeneralSetting(m_strConnectionString);
            string strFileServerIP = Key.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", iSequenceNumber);
            string strFileServerUsername = Key.GetStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", iSequenceNumber);
            string strFileServerPassword = Key.GetStrValue_WithEncription("342c0211-6e0d-49d4-a366-46946009584d", iSequenceNumber);
            strArchivePath = Key.GetStrValue_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", iSequenceNumber);
            return MSIAuthentication.clsAuthentication.IsAuthenticated(strFileServerIP, strFileServerUsername, strFileServerPassword, true, false);
        }
    }
}
