/*
 * Turns the raw fields of a recording into call-record values for the recorder decoders: the file
 * type from the extension or the wave channel count, the start time as packed Gregorian and
 * Persian numbers, a stop time from start plus duration, a duration, a ring count, card and
 * channel ids looked up through clsMain.g_SqlMng, and an archive path registered in the database
 * and created on disk. Timestamps are 14-digit yyyyMMddHHmmss values read at fixed character
 * positions. Results come back through ref parameters, and failures are logged and reported as
 * false, so an output may stay unchanged or be only partly set.
 */
using System;
using System.IO;
using System.Globalization;
using LanriLio;
using DataConversion;
using System.Security;
using MSILog;

namespace ValdaLin
{
    class clsRSShare
    {
        /// <summary>
        /// Path.GetFileNameWithoutExtension drops the folder and the last extension, so
        /// "D:\rec\call1.wav" gives "call1"; a null path yields null, the ToString in the log line
        /// then throws, and the method returns false.
        /// </summary>
        static public bool GetFileName(string strFilePath,ref string strFileName)
        {
            try
            {
                strFileName = Path.GetFileNameWithoutExtension(strFilePath);
                clsMain.g_LogMng.AddReportLog("FileName : " + strFileName.ToString(), 2, 3);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// The type is chosen from the last three characters after lowercasing, so "A.MP3" gives
        /// mp3; every other ending is treated as an A-law wave file and probed for stereo. A name
        /// shorter than three characters makes Substring throw, and the method returns false.
        /// </summary>
        static public bool GetFileType(string strFile,ref TFileType nFileType)
        {
            try
            {
                string strExtension = strFile.ToLower().Substring(strFile.Length-3,3);
                switch (strExtension)
                {
                    case "mp3":
                        nFileType = TFileType.mp3;
                        clsMain.g_LogMng.AddReportLog("FileType : mp3", 2, 3);
                        break;
                    case "tls":
                        nFileType = TFileType.tls;
                        clsMain.g_LogMng.AddReportLog("FileType : tls", 2, 3);
                        break;
                    default:
                        // A failing stereo probe is only logged: the method still returns true,
                        // and nFileType keeps the value the caller passed in.
                        try
                        {
                            if (DataConversion.WaveConverter.IsStereo(strFile))
                            {
                                nFileType = TFileType.wavAlaw_8000HZ_Sterio;
                                clsMain.g_LogMng.AddReportLog("FileType : wav Alaw 8000 STERIO", 2, 3);
                            }
                            else
                            {
                                nFileType = TFileType.wavAlaw_8000HZ_Mono;
                                clsMain.g_LogMng.AddReportLog("FileType : wav Alaw 8000 MONO", 2, 3);
                            }
                        }
                        catch (Exception ex)
                        {
                            clsMain.g_LogMng.AddExceptionLog("Check Mono or Sterio. ex: " + ex.Message, 1, 3);
                        }
                        break;
                }
                return true;
            }
            catch(Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Reads the decimal digits of idt at fixed places: four for the year, then two each for
        /// month, day, hour, minute and second, so it needs at least 14 digits. Shorter values make
        /// Substring throw, and an impossible date throws in ToDateTime; both return false. The
        /// instant is built in the Gregorian calendar, and the Persian year, month, day and weekday
        /// are read from it; the time of day is the same in both calendars. Example: 20240321143005
        /// gives 2024/03/21, Persian 1403/01/02, a Thursday.
        /// </summary>
        static private bool GetDateTime(long idt, ref int igdtYear,ref int igdtMonth,ref int igdtDay,ref int ipdtYear, ref int ipdtMonth, ref int ipdtDay, ref int iHour, ref int iMinute, ref int iSecond, ref DayOfWeek WeekDay)
        {
            try
            {
                PersianCalendar pCalendar = new PersianCalendar();
                GregorianCalendar gCalendar = new GregorianCalendar();
                igdtYear = Convert.ToInt32(idt.ToString().Substring(0, 4));
                igdtMonth = Convert.ToInt32(idt.ToString().Substring(4, 2));
                igdtDay = Convert.ToInt32(idt.ToString().Substring(6, 2));
                iHour = Convert.ToInt32(idt.ToString().Substring(8, 2));
                iMinute = Convert.ToInt32(idt.ToString().Substring(10, 2));
                iSecond = Convert.ToInt32(idt.ToString().Substring(12, 2));
                DateTime gdtDate = gCalendar.ToDateTime(igdtYear, igdtMonth, igdtDay, iHour, iMinute, iSecond, 0);
                ipdtYear = pCalendar.GetYear(gdtDate);
                ipdtMonth = pCalendar.GetMonth(gdtDate);
                ipdtDay = pCalendar.GetDayOfMonth(gdtDate);
                WeekDay = pCalendar.GetDayOfWeek(gdtDate);

                clsMain.g_LogMng.AddReportLog("Gregorian DateTime : " + igdtYear.ToString("0000") + "/" + igdtMonth.ToString("00") + "/" + igdtDay.ToString("00")+" "+ iHour.ToString("00")+":"+iMinute.ToString("00")+":"+iSecond.ToString("00"), 2, 3);
                clsMain.g_LogMng.AddReportLog("Persian DateTime : " + ipdtYear.ToString("0000") + "/" + ipdtMonth.ToString("00") + "/" + ipdtDay.ToString("00") + " " + iHour.ToString("00") + ":" + iMinute.ToString("00") + ":" + iSecond.ToString("00"), 2, 3);
                clsMain.g_LogMng.AddReportLog("Day of Week : " + WeekDay.ToString(), 2, 3);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        static public bool GetStartSaveDateTime(string strStartSave, ref long iGregorianStartSaveDateTime, ref long iPersianStartSaveDateTime, ref long iStartSaveDateGregorian, ref long iStartSaveDatePersian, ref long iStartSaveTime, ref TWeekDay nWeekDay)
        {
            try
            {
                // This is assigned before the parse is checked, so when GetDateTime fails it
                // already holds the new number while the other outputs keep their old values; a
                // non-numeric string throws here and changes nothing.
                iGregorianStartSaveDateTime = Convert.ToInt64(strStartSave);
                // The "Persian" hour, minute and second are just the time of day, which
                // GetDateTime shares between both calendars.
                int   iPersianSecond    = 0;
                int   iPersianMinute    = 0;
                int   iPersianHour      = 0;
                int   iPersianDay       = 0;
                int   iPersianMonth     = 0;
                int   iPersianYear      = 0;
                int   iGregorianDay     = 0;
                int   iGregorianMonth   = 0;
                int   iGregorianYear    = 0;
                DayOfWeek  WeekDay      = new DayOfWeek();
                // A start that does not parse fails here and leaves the packed results as they were.
                if (!GetDateTime(iGregorianStartSaveDateTime, ref iGregorianYear, ref iGregorianMonth, ref iGregorianDay, ref iPersianYear, ref iPersianMonth, ref iPersianDay, ref iPersianHour, ref iPersianMinute, ref iPersianSecond, ref WeekDay))
                    return false;
                // Packs yyyyMMddHHmmss from the Persian parts, e.g. 1403/01/02 14:30:05 gives
                // 14030102143005; the year term is long because the literal is long, and the month
                // term stays within int range since 12 × 100000000 is below int.MaxValue.
                iPersianStartSaveDateTime = iPersianSecond + iPersianMinute * 100 + iPersianHour * 10000 + iPersianDay * 1000000 + iPersianMonth * 100000000 + iPersianYear * 10000000000;
                // The same start as a Gregorian yyyyMMdd, e.g. 20240321; the next two lines give
                // the Persian date 14030102 and the time 143005.
                iStartSaveDateGregorian = iGregorianDay + iGregorianMonth * 100 + iGregorianYear * 10000;
                iStartSaveDatePersian = iPersianDay + iPersianMonth * 100 + iPersianYear * 10000;
                iStartSaveTime = iPersianSecond + iPersianMinute * 100 + iPersianHour * 10000;
                // Maps DayOfWeek onto TWeekDay by name; each of the seven values has a case, so
                // the default, which would leave nWeekDay unchanged, is not reached with a value
                // from GetDateTime.
                switch (WeekDay)
                {
                    case DayOfWeek.Saturday :
                        nWeekDay = TWeekDay.Saturday;
                        break;
                    case DayOfWeek.Sunday:
                        nWeekDay = TWeekDay.Sunday;
                        break;
                    case DayOfWeek.Monday:
                        nWeekDay = TWeekDay.Monday;
                        break;
                    case DayOfWeek.Tuesday:
                        nWeekDay = TWeekDay.Tuesday;
                        break;
                    case DayOfWeek.Wednesday:
                        nWeekDay = TWeekDay.Wednesday;
                        break;
                    case DayOfWeek.Thursday:
                        nWeekDay = TWeekDay.Thursday;
                        break;
                    case DayOfWeek.Friday:
                        nWeekDay = TWeekDay.Friday;
                        break;
                    default :
                        break;
                }
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Adds iDuration seconds to the HHmmss part, carrying whole days into the date, so
        /// 20240320235900 plus 120 s gives 20240321000100.
        /// </summary>
        static public string GetStopSaveDateTime(string strStartSaveDateTime,long iDuration)
        {
            // There is no try here, so a string shorter than 14 characters or a non-digit time
            // field throws to the caller.
            string strStartSaveDate = strStartSaveDateTime.Substring(0, 8);
            string strStartSaveTime = strStartSaveDateTime.Substring(8, 6);
            int   iStartSaveTimeInSecond = Convert.ToInt32(strStartSaveTime.Substring(0, 2))*60*60 + Convert.ToInt32(strStartSaveTime.Substring(2, 2))*60 + Convert.ToInt32(strStartSaveTime.Substring(4, 2));
            // Seconds from midnight of the start date; this may pass 86400, and the whole days in
            // it are carried into the date on the return line.
            int iPowerIsOffStopSaveInSecond = iStartSaveTimeInSecond + (int)iDuration;
            // Example: 86460 s gives one day on, h = 0, m = 1, s = 0.
            int h = (iPowerIsOffStopSaveInSecond / 3600) % 24;
            // Minute and second come from the remainder within the hour, so extra days and hours
            // do not change them.
            int m = (iPowerIsOffStopSaveInSecond % 3600) / 60;
            int s = (iPowerIsOffStopSaveInSecond % 3600) % 60;
            // For 86460 this gives "000100".
            string strStopSaveTime = h.ToString("00") + m.ToString("00") + s.ToString("00");
            // Whole days are 86460 / 86400 = 1, so a start date of 20240320 becomes 20240321 and
            // the result 20240321000100.
            return DateTime.ParseExact(strStartSaveDate, "yyyyMMdd", CultureInfo.InvariantCulture).AddDays(iPowerIsOffStopSaveInSecond / 86400).ToString("yyyyMMdd", CultureInfo.InvariantCulture) + strStopSaveTime;
        }
        /// <summary>
        /// Uses the same fixed-position parse as GetDateTime, needing at least 14 digits, but
        /// without the Persian conversion; on failure gdt keeps its value.
        /// </summary>
        static private bool GetGregorianDateTime(long idt, ref DateTime gdt)
        {
            try
            {
                GregorianCalendar gCalendar = new GregorianCalendar();
                int gdtYear = Convert.ToInt32(idt.ToString().Substring(0, 4));
                int gdtMonth = Convert.ToInt32(idt.ToString().Substring(4, 2));
                int gdtDay = Convert.ToInt32(idt.ToString().Substring(6, 2));
                int Hour = Convert.ToInt32(idt.ToString().Substring(8, 2));
                int Minute = Convert.ToInt32(idt.ToString().Substring(10, 2));
                int Second = Convert.ToInt32(idt.ToString().Substring(12, 2));
                gdt = gCalendar.ToDateTime(gdtYear, gdtMonth, gdtDay, Hour, Minute, Second, 0);
                clsMain.g_LogMng.AddReportLog("Gregorian DateTime : " + gdt.ToString(), 2, 3);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// The stop stamp comes first and the start second; the result is stop minus start in whole
        /// seconds, negative if the stop is earlier.
        /// </summary>
        static public bool GetDuration(string strStopDate, string strStartDate, ref long nDuration)
        {
            try
            {
                DateTime StartDate = new DateTime();
                DateTime StopDate = new DateTime();
                // A side that does not parse fails the duration, which keeps its value.
                if (!GetGregorianDateTime(Convert.ToInt64(strStopDate), ref StopDate) || !GetGregorianDateTime(Convert.ToInt64(strStartDate), ref StartDate))
                    return false;
                TimeSpan TimeSpanDuration = StopDate.Subtract(StartDate);
                // The cast applies before the division, so milliseconds are truncated and then
                // divided as integers; both stamps have zero milliseconds, so 14:30:05 to 14:31:25
                // gives 80000 ms and 80 s.
                nDuration = (long)TimeSpanDuration.TotalMilliseconds / 1000;
                clsMain.g_LogMng.AddReportLog("Duration : " + nDuration.ToString(), 2, 3);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// An empty string gives 0 and true. So does a string that is not a number, which is only
        /// logged. Only a null string reaches the outer catch and returns false.
        /// </summary>
        static public bool GetRingCount(string strRingCount, ref int iRingCount)
        {
            try
            {
                // Reset first, so an unparsable count reads 0 instead of the caller's earlier
                // value.
                iRingCount = 0;
                if (strRingCount.Length > 0)
                {
                    try
                    {
                        iRingCount = Convert.ToInt32(strRingCount);
                        clsMain.g_LogMng.AddReportLog("Ring Count : " + strRingCount, 2, 3);
                    }
                    catch (Exception ex)
                    {
                        clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        static public bool GetCardID(int iRecorderServerID, string strCardNum, ref int iCardID, ref ulong iCardNum)
        {
            try
            {
                // The card number is decimal text; it is stored before the lookup, so the caller
                // has it even when GetCardId fails.
                iCardNum = Convert.ToUInt64(strCardNum);
                bool bRe = clsMain.g_SqlMng.GetCardId(iRecorderServerID, iCardNum, ref iCardID);
                // The id is logged whatever the lookup returned; the lookup's own result is what
                // the method returns.
                clsMain.g_LogMng.AddReportLog("CardId : " + iCardID.ToString(), 2, 3);
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Overload by channel number: parses the number, then passes it to GetChannelId together
        /// with the ids, the server name and the card number string.
        /// </summary>
        static public bool GetChannelID(int iRecordServerID, int iCardID, string strChannelNum, ref int iChannelID, ref int iChannelNum, ref string strChannelName,string strRecordServerName,string strCardNum)
        {
            try
            {
                iChannelNum = Convert.ToInt32(strChannelNum);
                bool bRe = clsMain.g_SqlMng.GetChannelId(iRecordServerID, iCardID, iChannelNum, ref iChannelID,ref strChannelName,strRecordServerName,strCardNum);
                clsMain.g_LogMng.AddReportLog("ChannelId : " + iChannelID.ToString(), 2, 3);
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Overload by channel name: the channel number comes back from the lookup instead of being
        /// parsed.
        /// </summary>
        static public bool GetChannelID(int iRecordServerID, int iCardID, string strChannelName, ref int iChannelID, ref int iChannelNum)
        {
            try
            {
                bool bRe = clsMain.g_SqlMng.GetChannelId(iRecordServerID, iCardID, strChannelName, ref iChannelID, ref iChannelNum);
                clsMain.g_LogMng.AddReportLog("ChannelId : " + iChannelID.ToString(), 2, 3);
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        static public bool GetLocationID(ref string strLocationTFId,string strArchiveRootDirectory, ref string strArchiveDirectory,long iStartSaveDate, string strRecordServerName,ulong iCardNum, int iChannelNum,ref string strFullPath, string strGeneralSetingPointer)
        {
            try
            {
                // iStartSaveDate is packed yyyyMMdd, so 14030102 splits into year 1403, month 1
                // and day 2.
                long iArchiveYear = iStartSaveDate / 10000;
                long iArchiveDate = iStartSaveDate % 10000;
                long iArchiveMonth = iArchiveDate / 100;
                long iArchiveDay = iArchiveDate % 100;

                
                // Gives "1403\1403_01\1403_01_02\" for that example.
                strArchiveDirectory = iArchiveYear.ToString("0000") + "\\" + iArchiveYear.ToString("0000") + "_" + iArchiveMonth.ToString("00") + "\\" + iArchiveYear.ToString("0000") + "_" + iArchiveMonth.ToString("00") + "_" + iArchiveDay.ToString("00") + "\\";
                // A backslash is added after the root only when it lacks one. The tail is the
                // server name, then "Card ", the card number passed through CGeneral.ConvertToHex,
                // " Channel " and the channel number.
                strFullPath = strArchiveRootDirectory + (strArchiveRootDirectory.EndsWith("\\") ? "" : "\\") + strArchiveDirectory + strRecordServerName + "\\Card " + CGeneral.ConvertToHex(iCardNum) + " Channel " + iChannelNum.ToString() + "\\";
                // An empty id after the lookup means the path is not registered yet; only then is
                // a row inserted and the folder created, so a registered path skips the disk
                // check. The return values of GetPathId and InsertIntoPath are not checked, and
                // only an exception makes this method return false.
                clsMain.g_SqlMng.GetPathId(ref strLocationTFId, strGeneralSetingPointer, strFullPath);
                if (strLocationTFId.Length > 0)
                { 
                }
                else
                {
                    clsMain.g_SqlMng.InsertIntoPath(ref strLocationTFId, strGeneralSetingPointer, strFullPath);
                    // Only the date part is passed, so this creates root\1403\1403_01\1403_01_02\
                    // and not the server, card or channel folders below it.
                    InitArchiveFolder(strArchiveRootDirectory + (strArchiveRootDirectory.EndsWith("\\") ? "" : "\\"), strArchiveDirectory);
                }
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Appends a backslash to the joined path; Directory.CreateDirectory also creates any
        /// missing parent folders. Errors are logged and not passed to the caller.
        /// </summary>
        static private void InitArchiveFolder(string strArchiveDirectory, string strArchiveLastDirectory)
        {
            try
            {
                string strArchiveFullDirectory = strArchiveDirectory + strArchiveLastDirectory + "\\";
                if (!Directory.Exists(strArchiveFullDirectory))
                {
                    Directory.CreateDirectory(strArchiveFullDirectory);
                }
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
            }
        }
    }
}
