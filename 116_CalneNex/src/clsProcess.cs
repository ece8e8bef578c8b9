/*
 * Runs a background worker that repeatedly scans one recorder server's folder tree for recordings,
 * reads each one's text header into a clsCallInfo and files it into a date-based archive tree.
 * ProcessFolder walks the tree depth-first and hands each folder's files to ProcessFile.
 * ProcessFile calls DecodeFile, moves the recording to the path GetDestinationDirectoryPath
 * builds, and then inserts a database row; if decoding or the move fails, the file goes to a
 * BadFormat folder instead. clsRecorderServer picks the archive root and settings from clsMain's
 * server lists, waits until authentication succeeds, and then starts the worker. Stop and
 * StopProcess only clear flags that the loops check between folders and files.
 */
using System;
using System.Threading;
using System.Linq;
using System.IO;
using System.Data.SqlTypes;
using System.Globalization;
using MSIAuthentication;
using System.Security.Cryptography;
using System.Security.Policy;

namespace CalneNex
{
    #region Enums
    /// <summary>
    /// Recording formats. GetFileType in this file only ever assigns mp3, tls or wavAlaw_8000HZ.
    /// </summary>
    public enum TFileType
    {
        bin = 1,
        wavAlaw_8000HZ = 2,
        wav24_48000HZ = 3,
        tif = 4,
        tls = 5,
        mp3 = 6,
        wav24_8000HZ = 7
    }
    /// <summary>
    /// Day numbering starts at Saturday = 0, unlike System.DayOfWeek, which starts at Sunday = 0,
    /// so GetStartSave maps the days case by case instead of casting.
    /// </summary>
    public enum TWeekDay
    {
        Saturday = 0,
        Sunday = 1,
        Monday = 2,
        Tuesday = 3,
        Wednesday = 4,
        Thursday = 5,
        Friday = 6
    }
    /// <summary>
    /// Values are powers of two. GetSaveMode assigns one value at a time, from the header's
    /// StartSaveType and StopSaveType tokens.
    /// </summary>
    public enum TSaveMode
    {
        ManualSave = 1,
        Scheduling = 2,
        Signalling = 4,
        VOX = 8,
        Ring = 16,
        CID = 32,
        Time = 64,
        Asterisk = 128,
    }
    /// <summary>
    /// GetCallerIDType assigns None for an empty header value, Dtmf or Fsk for the exact tokens,
    /// and Signaling for any other text.
    /// </summary>
    public enum TCallerIDType
    {
        Dtmf = 1,
        Fsk = 2,
        Signaling = 3,
        None = 4,
        Asterisk = 5
    }
    /// <summary>
    /// The negative members come before ProcessWithError and ProcessSuccessfully. In this file
    /// ProcessFile sets only ProcessSuccessfully, and only after the recording has been moved.
    /// </summary>
    public enum TIsProcessedVaue
    {
        BeforeCopyFile = -2,
        BeforeProcess = -1,
        ProcessWithError = 0,
        ProcessSuccessfully = 1
    }
    /// <summary>
    /// Explicit hexadecimal values. MissedCall and Incoming share the 0x10 bit, and Manual is zero.
    /// GetCallType chooses among them from the header token.
    /// </summary>
    public enum TCallType
    {
        Manual = 0,
        MissedCall = 0x10,
        Incoming = 0x11,
        Outgoing = 0x20,
        Extention = 0x40
    }
    #endregion


    /// <summary>
    /// One instance serves one recorder server. It owns a single worker thread and holds the paths
    /// and flags that clsRecorderServer.StartProcess chooses.
    /// </summary>
    internal class clsProcess
    {
        #region Variables
        #region Variables for process management

        /// <summary>
        /// Holds the thread created by Start. Each call to Start replaces it with a new thread.
        /// </summary>
        Thread m_thProcess = null;
        /// <summary>
        /// Written by Stop on the caller's thread and read by the worker between folders and files.
        /// Work already under way finishes before the flag is seen.
        /// </summary>
        bool m_bContinue = true;
        #endregion

        #region Variables for db exchange

        /// <summary>
        /// Default record-server id copied into every clsCallInfo. A Server line in the header can
        /// replace it.
        /// </summary>
        int m_iServerId;
        string m_strServerName;
        /// <summary>
        /// Folder that is watched. Only its subfolders are ever deleted, never the folder itself.
        /// </summary>
        string m_strPath;
        /// <summary>
        /// Passed unchanged to the database path lookup and insert in GetLocationID.
        /// </summary>
        bool m_bBackupPath;
        /// <summary>
        /// Chooses which call-info table ProcessFile inserts into: the backup table when true,
        /// "OfflineCallInfo" when false.
        /// </summary>
        bool m_bBackupDatabase;

        /// <summary>
        /// Archive root under which both the dated folders and the BadFormat folder are built.
        /// </summary>
        string m_strRootPath;
        /// <summary>
        /// Passed unchanged to the database path lookup and insert.
        /// </summary>
        string m_strGeneralSettingPointer;

        #endregion


        #endregion

        #region Constructor and Destructor
        /// <summary>
        /// Only stores its arguments. No thread runs until Start is called.
        /// </summary>
        public clsProcess(int iServerId, string strServerName, string strPath, bool bBackUpPath, bool bBackUpDataBase, string strRoot, string strGeneralSettingPOinter)
        {
            m_iServerId = iServerId;
            m_strServerName = strServerName;
            m_strPath = strPath;
            m_bBackupDatabase = bBackUpDataBase;
            m_bBackupPath = bBackUpPath;
            m_strRootPath = strRoot;
            m_strGeneralSettingPointer = strGeneralSettingPOinter;
        }
        #endregion

        #region Process Methods

        /// <summary>
        /// Starts the worker, which keeps rescanning m_strPath until Stop clears m_bContinue.
        /// </summary>
        public void Start()
        {
            m_thProcess = new Thread(Process);
            m_thProcess.Start();

        }

        void Process()
        {
            // Each pass walks the whole tree again. A pause happens only inside ProcessFolder,
            // when a folder is empty or a pass throws.
            while (m_bContinue)
            {
                ProcessFolder(false, m_strPath);
            }
        }
        /// <summary>
        /// Recursive depth-first walk. Subfolders are handled before this folder's own files. A
        /// subfolder called with bDeleteFolder true is removed once it has emptied out.
        /// </summary>
        void ProcessFolder(bool bDeleteFolder, string strPath)
        {
            try
            {

                // Both listings are taken once. Files that appear during this pass are picked up
                // on the next one.
                string[] strFolders = Directory.GetDirectories(strPath);
                string[] strFiles = Directory.GetFiles(strPath);

                clsMain.m_Log.AddReportLog(m_strServerName + " >>> Path : " + strPath + ", Number of Folders : " + strFolders.Count().ToString()
                    + ", Number of Files : " + strFiles.Count().ToString(), 1, 3);

                // An empty root makes the worker wait about four seconds before the next pass, so
                // an idle watch folder is polled at that rate.
                if (strFolders.Length == 0 && strFiles.Length == 0)
                {
                    clsMain.m_Log.AddReportLog(m_strServerName + " >>> Path : " + strPath + " Is empty", 1, 3);

                    // Only recursive calls pass true, so the watched root itself always survives
                    // even when it is empty.
                    if (bDeleteFolder)
                    {
                        Directory.Delete(strPath);
                        clsMain.m_Log.AddReportLog(m_strServerName + " >>> Path : " + strPath + ", Delete the directory", 1, 3);
                    }
                    // Four one-second sleeps, about four seconds in all.
                    Thread.Sleep(1000); Thread.Sleep(1000); Thread.Sleep(1000); Thread.Sleep(1000);
                }
                else
                {
                    // process folders
                    for (int i = 0; ((i < strFolders.Count()) && m_bContinue); i++)
                    {
                        // Stops descending once m_bContinue is false, so Stop takes effect between
                        // sibling folders.
                        ProcessFolder(true, strFolders[i]);
                    }

                    //process files
                    ProcessFiles(strFiles);

                    // Listed again because the moves above may have emptied the folder. Files that
                    // could not be moved keep it from being deleted.
                    if (Directory.GetDirectories(strPath).Length == 0 && Directory.GetFiles(strPath).Length == 0)
                    {
                        clsMain.m_Log.AddReportLog(m_strServerName + " >>> Path : " + strPath + " Is empty", 1, 3);
                        if (bDeleteFolder)
                        {
                            Directory.Delete(strPath);
                            clsMain.m_Log.AddReportLog(m_strServerName + " >>> Path : " + strPath + ", Delete the directory", 1, 3);
                        }
                    }
                }

            }
            catch (Exception exp)
            {
                // A failed listing, delete or move ends this folder's pass. The walk resumes at
                // the root on the next Process loop.
                clsMain.m_Log.AddExceptionLog(m_strServerName + " >>> Path : " + strPath + ", ProcessFolder. ex: " + exp.Message, 1, 3);

                // Same four-second back-off as the empty case, so a folder that keeps failing is
                // not retried in a tight loop.
                Thread.Sleep(1000); Thread.Sleep(1000); Thread.Sleep(1000); Thread.Sleep(1000);
            }

        }

        /// <summary>
        /// Each file is processed on its own. ProcessFile catches its own exceptions, so one bad
        /// recording does not stop the rest.
        /// </summary>
        void ProcessFiles(string[] strFiles)
        {
            try
            {

                clsMain.m_Log.AddReportLog(m_strServerName + " >>> File number : " + strFiles.Count().ToString(), 1, 3);

                for (int i = 0; i < strFiles.Count(); i++)
                {
                    // Checked before each file, so Stop takes effect between files and never in
                    // the middle of one.
                    if (!m_bContinue)
                        break;
                    string strFilePath = strFiles[i];
                    ProcessFile(strFilePath);

                }
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(m_strServerName + " >>> ProcessFiles. ex: " + exp.Message, 1, 3);
            }

        }
        /// <summary>
        /// Decodes one recording's header, moves the file to the dated archive folder and records
        /// it in the database. Files rejected at any step go to BadFormat.
        /// </summary>
        void ProcessFile(string strPath)
        {
            try
            {
                // The extension keeps its leading dot, for example ".wav". Both destination paths
                // reuse it unchanged.
                string strExtention = Path.GetExtension(strPath).ToLower();
                // Substring match, so an extension such as ".wave" also passes. Every other file
                // is skipped and left where it is, untouched.
                if (!(strExtention.Contains("mp3") || strExtention.Contains("wav") || strExtention.Contains("out")))
                {
                    return;
                }
                bool bArchive = false;
                bool bRet = false;
                clsCallInfo ci = new clsCallInfo();
                string strDestinationDirectory = "";

                // On success, DecodeFile fills ci and sets strDestinationDirectory to the dated
                // Card/Channel folder, which ends in a backslash.
                bRet = DecodeFile(strPath, ref ci, ref strDestinationDirectory);
                if (bRet)
                {
                    // The header's file name is kept, so "rec1.wav" lands as <dated
                    // folder>\rec1.wav.
                    string strDestinationPath = strDestinationDirectory + ci.m_strFileName + strExtention;
                    // The row is inserted only after the move succeeds, so every inserted row
                    // points at a file that is already in the archive.
                    if (MoveFile(strPath, strDestinationPath))
                    {
                        ci.m_nIsProcessed = TIsProcessedVaue.ProcessSuccessfully;

                        if (m_bBackupDatabase)
                        {
                            clsMain.m_Db.InsertIntoCallInfoBackup(ci);
                        }
                        else
                        {
                            clsMain.m_Db.InsertIntoCallInfo(ci, "OfflineCallInfo");
                        }
                    }
                    else
                    {
                        bArchive = true;
                    }
                }
                else
                {
                    bArchive = true;
                }

                if (bArchive)
                {

                    // Files that fail decoding or moving go to <root>\<server>\BadFormat\.
                    string strDestinationDirectoryBadFormat = GetBadFormatDirectoryPath();
                    string strDestinationPathBadFormat = strDestinationDirectoryBadFormat + ci.m_strFileName + strExtention;

                    // If this move also fails, the file stays in the watched folder and is tried
                    // again on the next pass.
                    MoveFile(strPath, strDestinationPathBadFormat);
                }
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(m_strServerName + " >>> ProcessFile. ex: " + exp.Message, 1, 3);
            }



        }




        /// <summary>
        /// Splits the Persian date yyyyMMdd into year, month and day folders. For example, 14030517
        /// with server S, card 2 and channel 5 gives
        /// &lt;root&gt;\1403\1403_05\1403_05_17\S\Card2Channel5\.
        /// </summary>
        string GetDestinationDirectoryPath(clsCallInfo ci)
        {
            // Dividing by 10000 leaves the year (1403). The remainder, 517, packs month and day as
            // MMdd, which the next two lines split into 5 and 17.
            long iDatePart = ci.m_iStartSaveDatePersian / 10000;
            long iTimePart = ci.m_iStartSaveDatePersian % 10000;

            long iMonth = iTimePart / 100;
            long iDaty = iTimePart % 100;


            string strDate = iDatePart.ToString("0000") + "\\" + iDatePart.ToString("0000") + "_" + iMonth.ToString("00") + "\\" +
                iDatePart.ToString("0000") + "_" + iMonth.ToString("00") + "_" + iDaty.ToString("00") + "\\";

            // A backslash is added only when the root lacks one, so "D:\Arc" and "D:\Arc\" give
            // the same path.
            return (m_strRootPath + (m_strRootPath.EndsWith(@"\") ? "" : @"\") + strDate + m_strServerName +
                @"\Card" + ci.m_iCardNum.ToString() + "Channel" + ci.m_iChannelNum.ToString() + @"\");
        }
        /// <summary>
        /// The folder is per server but not dated, so all rejected files of one server share it.
        /// </summary>
        string GetBadFormatDirectoryPath()
        {
            return (m_strRootPath + (m_strRootPath.EndsWith(@"\") ? "" : @"\") + m_strServerName + @"\BadFormat\");
        }


        #region Copy And Decode Methods
        /// <summary>
        /// The destination folder is created first. Any failure, such as an existing destination or
        /// a locked file, becomes false. The file then stays at the source.
        /// </summary>
        bool MoveFile(string strSourcPath, string strDestinationPath)
        {
            try
            {
                // Everything up to the last backslash is the folder. A path with no backslash
                // makes Substring throw, which the catch turns into false.
                Directory.CreateDirectory(strDestinationPath.Substring(0, strDestinationPath.LastIndexOf('\\')));
                File.Move(strSourcPath, strDestinationPath);
                return true;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Name without its extension. This becomes ci.m_strFileName and the base name at the
        /// destination.
        /// </summary>
        bool GetFileName(string strFilePath, ref string strFileName)
        {
            try
            {
                strFileName = Path.GetFileNameWithoutExtension(strFilePath);

                clsMain.m_Log.AddReportLog("FileName : " + strFileName.ToString(), 2, 3);

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Uses the last three characters of the full path. "mp3" and "tls" are recognised, and
        /// anything else, including "wav" and "out", becomes wavAlaw_8000HZ.
        /// </summary>
        bool GetFileType(string strFile, ref TFileType nFileType)
        {
            try
            {
                // A path shorter than three characters makes Substring throw, which gives false.
                switch (strFile.ToLower().Substring((strFile.Length) - 3, 3))
                {
                    case "mp3":
                        {
                            nFileType = TFileType.mp3;
                            clsMain.m_Log.AddReportLog("FileType : mp3", 2, 3);

                            break;
                        }
                    case "tls":
                        {
                            nFileType = TFileType.tls;
                            clsMain.m_Log.AddReportLog("FileType : tls", 2, 3);

                            break;
                        }
                    default:
                        {
                            nFileType = TFileType.wavAlaw_8000HZ;
                            clsMain.m_Log.AddReportLog("FileType : wav Alaw 8000", 2, 3);

                            break;
                        }
                }

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Reads idt as a 14-digit yyyyMMddHHmmss Gregorian value and returns that DateTime along
        /// with its Persian calendar parts.
        /// </summary>
        bool GetDateTime(long idt, ref DateTime gdt, ref int ipdtYear, ref int ipdtMonth, ref int ipdtDay, ref int ipdtHour, ref int ipdtMinute, ref int ipdtSecond)
        {
            try
            {
                PersianCalendar pc = new PersianCalendar();
                GregorianCalendar gc = new GregorianCalendar();

                // Fixed digit positions. For example, 20240807103005 gives 2024-08-07 10:30:05.
                // Fewer than 14 digits makes Substring throw, which gives false.
                int iGregorianYear = Convert.ToInt32(idt.ToString().Substring(0, 4));
                int iGregorianMonth = Convert.ToInt32(idt.ToString().Substring(4, 2));
                int iGregorianDay = Convert.ToInt32(idt.ToString().Substring(6, 2));
                int iGregorianHOur = Convert.ToInt32(idt.ToString().Substring(8, 2));
                int iGregorianMinute = Convert.ToInt32(idt.ToString().Substring(10, 2));
                int iGregorianSecond = Convert.ToInt32(idt.ToString().Substring(12, 2));

                gdt = gc.ToDateTime(iGregorianYear, iGregorianMonth, iGregorianDay, iGregorianHOur, iGregorianMinute, iGregorianSecond, 0);

                // The same instant in the Persian calendar. 2024-08-07 gives 1403/05/17, and the
                // time of day is unchanged.
                ipdtYear = pc.GetYear(gdt);
                ipdtMonth = pc.GetMonth(gdt);
                ipdtDay = pc.GetDayOfMonth(gdt);
                ipdtHour = pc.GetHour(gdt);
                ipdtMinute = pc.GetMinute(gdt);
                ipdtSecond = pc.GetSecond(gdt);

                clsMain.m_Log.AddReportLog("Gregorian DateTime : " + gdt.ToString(), 2, 3);
                clsMain.m_Log.AddReportLog("Persian DateTime : " + ipdtYear.ToString("0000") + "/" + ipdtMonth.ToString("00") + "/" + ipdtDay.ToString("00") + " "
                    + ipdtHour.ToString("00") + ":" + ipdtMinute.ToString("00") + ":" + ipdtSecond.ToString("00"), 2, 3);

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Turns the header's start stamp into the packed numbers stored on the call. Each number
        /// is a plain decimal concatenation of its date and time fields.
        /// </summary>
        bool GetStartSave(string strStartSave, ref long iGregorianStartSaveDateTime, ref long iPersianStartSaveDateTime, ref long iStartSaveDateGregorian, ref long iStartSaveDatePersian, ref long iStartSaveTime, ref TWeekDay nWeekDay)
        {
            try
            {
                iGregorianStartSaveDateTime = Convert.ToInt64(strStartSave);
                DateTime dtGregorianDateTime = new DateTime();
                int iPersianYear = 0, iPersianMonth = 0, iPersianDay = 0, iPersianHour = 0, iPersianMinute = 0, iPersianSecond = 0;
                GetDateTime(iGregorianStartSaveDateTime, ref dtGregorianDateTime, ref iPersianYear, ref iPersianMonth, ref iPersianDay, ref iPersianHour, ref iPersianMinute, ref iPersianSecond);

                // Packs the Persian parts as yyyyMMddHHmmss. For example, 1403/05/17 10:30:05
                // gives 14030517103005. The long literal makes the year term a long, and the month
                // term, at most 12 × 10^8, still fits in an int.
                iPersianStartSaveDateTime = iPersianSecond + iPersianMinute * 100 + iPersianHour * 10000 + iPersianDay
                    * 1000000 + iPersianMonth * 100000000 + iPersianYear * 10000000000;

                // 2024-08-07 gives 20240807.
                iStartSaveDateGregorian = dtGregorianDateTime.Day + (dtGregorianDateTime.Month * 100) + (dtGregorianDateTime.Year * 10000);
                iStartSaveDatePersian = iPersianDay + iPersianMonth * 100 + iPersianYear * 10000;

                // 10:30:05 gives 103005. The time is the same in both calendars, so one field is
                // enough.
                iStartSaveTime = dtGregorianDateTime.Second + (dtGregorianDateTime.Minute * 100) + (dtGregorianDateTime.Hour * 10000);

                // Follows the Gregorian DateTime's weekday and maps it name by name into
                // TWeekDay's Saturday-first numbering.
                switch (dtGregorianDateTime.DayOfWeek)
                {
                    case DayOfWeek.Saturday:
                        {
                            nWeekDay = TWeekDay.Saturday;
                            break;
                        }
                    case DayOfWeek.Sunday:
                        {
                            nWeekDay = TWeekDay.Sunday;
                            break;
                        }
                    case DayOfWeek.Monday:
                        {
                            nWeekDay = TWeekDay.Monday;
                            break;
                        }
                    case DayOfWeek.Tuesday:
                        {
                            nWeekDay = TWeekDay.Tuesday;
                            break;
                        }
                    case DayOfWeek.Wednesday:
                        {
                            nWeekDay = TWeekDay.Wednesday;
                            break;
                        }
                    case DayOfWeek.Thursday:
                        {
                            nWeekDay = TWeekDay.Thursday;
                            break;
                        }
                    case DayOfWeek.Friday:
                        {
                            nWeekDay = TWeekDay.Friday;
                            break;
                        }
                }

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// The same 14-digit yyyyMMddHHmmss parsing as GetDateTime, without the Persian conversion.
        /// </summary>
        bool GetGregorianDateTime(long idt, ref DateTime gdt)
        {
            try
            {
                GregorianCalendar gc = new GregorianCalendar();

                string iDateTime = idt.ToString();

                int iYear = Convert.ToInt32(iDateTime.Substring(0, 4));
                int iMonth = Convert.ToInt32(iDateTime.Substring(4, 2));
                int iDay = Convert.ToInt32(iDateTime.Substring(6, 2));
                int iHOur = Convert.ToInt32(iDateTime.Substring(8, 2));
                int iMinute = Convert.ToInt32(iDateTime.Substring(10, 2));
                int iSecond = Convert.ToInt32(iDateTime.Substring(12, 2));

                gdt = gc.ToDateTime(iYear, iMonth, iDay, iHOur, iMinute, iSecond, 0);
                clsMain.m_Log.AddReportLog("Gregorian DateTime : " + gdt.ToString(), 2, 3);

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Call length in seconds from two yyyyMMddHHmmss stamps. For example, a start of
        /// 20240807103005 and a stop of 20240807103210 give 125.
        /// </summary>
        bool GetDuration(string strStopDate, string strStartDate, ref long nDuration)
        {
            try
            {

                DateTime dtStart = new DateTime();
                DateTime dtEnd = new DateTime();

                GetGregorianDateTime(Convert.ToInt64(strStopDate), ref dtEnd);
                GetGregorianDateTime(Convert.ToInt64(strStartDate), ref dtStart);
                TimeSpan ts = dtEnd.Subtract(dtStart);

                // The cast comes before the division, so any part of a second is cut off. A stop
                // earlier than the start gives a negative value.
                nDuration = (long)ts.TotalMilliseconds / 1000;
                clsMain.m_Log.AddReportLog("Duration : " + nDuration.ToString(), 2, 3);

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// The header gives the card number. The database turns it, together with the record-server
        /// id, into the card's row id. A non-numeric card makes Convert throw, which gives false.
        /// </summary>
        bool GetCardID(int iRecorderServerID, string strCardNum, ref int iCardID, ref int iCardNum)
        {
            try
            {

                iCardNum = Convert.ToInt32(strCardNum);

                bool bRet = clsMain.m_Db.GetCardId(iRecorderServerID, iCardNum, ref iCardID);

                clsMain.m_Log.AddReportLog("CardId : " + iCardID.ToString(), 2, 3);

                return bRet;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Resolves the channel under the card already resolved from the header. This needs the
        /// Card line to have been read before the Channel line.
        /// </summary>
        bool GetChannelID(int iRecordServerID, int iCardID, string strChannelNum, ref int iChannelID, ref int iChannelNum, ref string strChannelName, string strRecordServerName, string strCardNum)
        {
            try
            {


                iChannelNum = Convert.ToInt32(strChannelNum);

                bool bRet = clsMain.m_Db.GetChannelId(iRecordServerID, iCardID, iChannelNum, ref iChannelID, ref strChannelName, strRecordServerName, strCardNum);

                clsMain.m_Log.AddReportLog("ChannelId : " + iChannelID.ToString(), 2, 3);

                return bRet;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Looks the channel up by name instead of by number. The call only wraps the database
        /// lookup and logging.
        /// </summary>
        bool GetChannelID(int iRecordServerID, int iCardID, string strChannelName, ref int iChannelID)
        {
            try
            {
                bool bRet = clsMain.m_Db.GetChannelId(iRecordServerID, iCardID, strChannelName, ref iChannelID);
                clsMain.m_Log.AddReportLog("ChannelId : " + iChannelID.ToString(), 2, 3);
                return bRet;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }

        }
        /// <summary>
        /// Removes every 't' and 'p' from the number. For example, "t123p4" gives "1234".
        /// </summary>
        string GetDtmf(string strNumber)
        {
            return strNumber.Replace("t", "").Replace("p", "");
        }
        /// <summary>
        /// Matching is exact and case-sensitive: "DTMF" and "FSK" are recognised, other non-empty
        /// text gives Signaling, and empty text gives None.
        /// </summary>
        bool GetCallerIDType(string strCallerIDType, ref TCallerIDType ncidType)
        {
            try
            {

                ncidType = TCallerIDType.None;
                if (strCallerIDType.Length > 0)
                    switch (strCallerIDType)
                    {
                        case "DTMF":
                            {
                                ncidType = TCallerIDType.Dtmf;
                                clsMain.m_Log.AddReportLog("CallerId Type : Dtmf", 2, 3);
                                break;
                            }
                        case "FSK":
                            {
                                ncidType = TCallerIDType.Fsk;
                                clsMain.m_Log.AddReportLog("CallerId Type : Fsk", 2, 3);
                                break;
                            }
                        default:
                            {
                                ncidType = TCallerIDType.Signaling;
                                clsMain.m_Log.AddReportLog("CallerId Type : Signaling", 2, 3);
                                break;
                            }
                    }


                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// An empty or non-numeric count leaves 0 and still returns true, so a bad count never
        /// rejects the file.
        /// </summary>
        bool GetRingCount(string strRingCount, ref int iRingCount)
        {
            try
            {
                iRingCount = 0;
                if (strRingCount.Length > 0)
                {
                    // Kept separate so a parse failure is only logged and does not reach the outer
                    // false.
                    try
                    {
                        iRingCount = Convert.ToInt32(strRingCount);
                        clsMain.m_Log.AddReportLog("Ring Count : " + strRingCount, 2, 3);
                    }
                    catch (Exception ex)
                    {
                        clsMain.m_Log.AddExceptionLog(ex.Message, 1, 3);
                    }
                }


                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Maps the header tokens to save modes, for example BYHOOK to Signalling. Unknown tokens
        /// fall back to ManualSave.
        /// </summary>
        bool GetSaveMode(string strSaveMode, ref TSaveMode nSaveMode)
        {
            try
            {
                switch (strSaveMode)
                {
                    case "BYHOOK":
                        {
                            nSaveMode = TSaveMode.Signalling;
                            clsMain.m_Log.AddReportLog("Save Mode : Signalling", 2, 3);
                            break;
                        }
                    case "BYCID":
                        {
                            nSaveMode = TSaveMode.CID;
                            clsMain.m_Log.AddReportLog("Save Mode : CID", 2, 3);
                            break;
                        }
                    case "BYRING":
                        {
                            nSaveMode = TSaveMode.Ring;
                            clsMain.m_Log.AddReportLog("Save Mode : Ring", 2, 3);
                            break;
                        }
                    case "BYUSER":
                        {
                            nSaveMode = TSaveMode.ManualSave;
                            clsMain.m_Log.AddReportLog("Save Mode : ManualSave", 2, 3);
                            break;
                        }
                    case "BYTIME":
                        {
                            nSaveMode = TSaveMode.Time;
                            clsMain.m_Log.AddReportLog("Save Mode : Time", 2, 3);
                            break;
                        }
                    default:
                        {
                            nSaveMode = TSaveMode.ManualSave;
                            clsMain.m_Log.AddReportLog("Save Mode : default -> ManualSave", 2, 3);
                            break;
                        }
                }

                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Tokens are matched exactly and case-sensitively. Any token not listed gives Manual.
        /// </summary>
        bool GetCallType(string strCallType, ref TCallType nCallType, TSaveMode nStartSaveMode, TSaveMode nStopSaveMode)
        {
            try
            {
                switch (strCallType)
                {
                    case "OUTGOING":
                        {
                            nCallType = TCallType.Outgoing;
                            clsMain.m_Log.AddReportLog("CallType : Outgoing", 2, 3);
                            break;
                        }
                    case "MISSED":
                        {

                            // A "MISSED" call that began on CID or Ring and ended on hook
                            // signalling is stored as Incoming. The save modes must already have
                            // been parsed for this check to see them.
                            if ((nStartSaveMode == TSaveMode.CID || nStartSaveMode == TSaveMode.Ring) && (nStopSaveMode == TSaveMode.Signalling))
                            {
                                nCallType = TCallType.Incoming;
                                clsMain.m_Log.AddReportLog("CallType : Incoming", 2, 3);
                            }
                            else
                            {
                                nCallType = TCallType.MissedCall;
                                clsMain.m_Log.AddReportLog("CallType : MissedCall", 2, 3);
                            }

                            break;
                        }
                    case "INCOMMING":
                        {
                            nCallType = TCallType.Incoming;
                            clsMain.m_Log.AddReportLog("CallType : Incoming", 2, 3);
                            break;
                        }
                    default:
                        {
                            nCallType = TCallType.Manual;
                            clsMain.m_Log.AddReportLog("CallType : Manual", 2, 3);
                            break;
                        }
                }
                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Finds the database id for the destination folder. If the lookup returns an empty id, a
        /// new path row is inserted and its id is used.
        /// </summary>
        bool GetLocationID(ref string strLocationTFId, string strDirectory)
        {
            try
            {

                clsMain.m_Db.GetPathId(ref strLocationTFId, m_strGeneralSettingPointer, strDirectory, m_bBackupPath);
                if (strLocationTFId.Length > 0)
                {
                }
                else
                {
                    clsMain.m_Db.InsertIntoPath(ref strLocationTFId, m_strGeneralSettingPointer, strDirectory, m_bBackupPath);
                }


                return true;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }

        }

        /// <summary>
        /// Reads the recording's text header line by line into ci. Every helper result is ANDed
        /// into bRet, so one failing field makes the whole decode false even though parsing goes
        /// on.
        /// </summary>
        bool DecodeFile(string strFile, ref clsCallInfo ci, ref string strFileDirectory)
        {
            try
            {

                bool bRet = true;
                // The reader is opened here and closed on each return inside the inner logic.
                StreamReader decodingFile = new StreamReader(strFile);

                // The defaults are this worker's server. A Server line can override them before
                // Card and Channel use them.
                ci.m_iRecordServerID = m_iServerId;
                ci.m_strRecordServerName = m_strServerName;


                bRet &= GetFileName(strFile, ref ci.m_strFileName);
                bRet &= GetFileType(strFile, ref ci.m_nSaveType);


                // An empty file is rejected before any header search.
                if (decodingFile.EndOfStream)
                {
                    clsMain.m_Log.AddErrorLog("Decode File, file has 0 bytes", 1, 3);
                    decodingFile.Close();
                    return false;
                }
                string strLine = decodingFile.ReadLine();

                int k = 1;
                // "STARTSAVE" must appear within the first nine lines. A tenth read, or the end of
                // the file, rejects the file.
                while (!strLine.Contains("STARTSAVE"))
                {
                    strLine = decodingFile.ReadLine();
                    k++;
                    if (k == 10 || strLine == null)
                    {
                        decodingFile.Close();
                        return false;
                    }
                }
                int i = 0;
                // Exactly 15 lines are consumed, starting at the STARTSAVE line. A missing line
                // makes the next Split throw, so such a file is rejected.
                while (i < 15)
                {
                    try
                    {

                        // Only on the first line: characters in front of STARTSAVE on that line
                        // are removed one at a time.
                        while (i == 0 && !strLine.StartsWith("STARTSAVE"))
                        {
                            strLine = strLine.Remove(0, 1);
                        }

                        // Only the text between the first and second colon is used. "Ref:a:b"
                        // gives "a", and a line with no colon throws and rejects the file.
                        string[] strwords = strLine.Split(':');
                        strwords[1] = strwords[1].Trim();

                        // Keys are case-sensitive, and unknown keys are ignored but still count
                        // toward the 15. Order matters: Server must come before Card, Card before
                        // Channel, and both save types before CallType.
                        switch (strwords[0])
                        {
                            case "STARTSAVE":
                                {
                                    bRet &= GetStartSave(strwords[1], ref ci.m_iGregorianStartSaveDateTime, ref ci.m_iPersianStartSaveDateTime, ref ci.m_iStartSaveDateGregorian, ref ci.m_iStartSaveDatePersian, ref ci.m_iStartSaveTime, ref ci.m_nWeekDay);

                                    break;
                                }
                            case "StopSAVE":
                                {
                                    // The start stamp comes from ci, which the STARTSAVE line,
                                    // always the first one handled, has already filled.
                                    bRet &= GetDuration(strwords[1], ci.m_iGregorianStartSaveDateTime.ToString(), ref ci.m_iDuration);
                                    break;
                                }
                            case "Server":
                                {
                                    // No change when the name matches this worker (ignoring case),
                                    // or when this worker is "localhost" and the name is this
                                    // machine. Otherwise a known server with that machine name
                                    // takes over the id and name.
                                    if ((!(strwords[1].ToUpper() == m_strServerName.ToUpper()))
                                        && (!(m_strServerName.ToUpper() == "LOCALHOST" && strwords[1].ToUpper() == System.Environment.MachineName.ToUpper())))
                                    {
                                        clsRecorderServer recorderServer =
                                            clsMain.m_listRecordServers.FirstOrDefault(d => d.m_strMachineName.ToLower() == strwords[1].ToLower());
                                        if (recorderServer != null)
                                        {
                                            ci.m_iRecordServerID = recorderServer.m_iId;
                                            ci.m_strRecordServerName = recorderServer.m_strMachineName;
                                        }
                                    }
                                    break;
                                }
                            case "Card":
                                {
                                    // Uses whichever server id is current at this point, so a
                                    // later Server line would not affect the card.
                                    bRet &= GetCardID(ci.m_iRecordServerID, strwords[1], ref ci.m_iCardID, ref ci.m_iCardNum);

                                    break;
                                }
                            case "Channel":
                                {
                                    // The card number is passed as text, together with the server
                                    // name, to the database lookup.
                                    bRet &= GetChannelID(ci.m_iRecordServerID, ci.m_iCardID, strwords[1], ref ci.m_iChannelID,
                                        ref ci.m_iChannelNum, ref ci.m_strChannelName, ci.m_strRecordServerName,
                                        ci.m_iCardNum.ToString()
                                        );

                                    break;
                                }
                            case "Diallednumbers":
                                {
                                    string strDialledNumber = strwords[1].ToLower();
                                    // A leading 't' or 'p' means the whole value is tone digits,
                                    // so only those letters are removed.
                                    if (strDialledNumber.StartsWith("t") || strDialledNumber.StartsWith("p"))
                                    {
                                        ci.m_strCallNumbers = GetDtmf(strDialledNumber);
                                    }
                                    else
                                    {
                                        // Otherwise the digits before the first 't' are kept and
                                        // the rest is marked as DTMF. For example, "021555t12"
                                        // gives "021555 DTMF : 12".
                                        if (strDialledNumber.Contains("t"))
                                        {
                                            int iTIndex = strDialledNumber.IndexOf("t");

                                            ci.m_strCallNumbers = strDialledNumber.Substring(0, iTIndex) + " DTMF : " + GetDtmf(strDialledNumber.Substring(iTIndex, strDialledNumber.Length - iTIndex));
                                        }
                                        else if (strDialledNumber.Contains("p"))
                                        {
                                            int iTIndex = strDialledNumber.IndexOf("p");
                                            ci.m_strCallNumbers = strDialledNumber.Substring(0, iTIndex) + " DTMF : " + GetDtmf(strDialledNumber.Substring(iTIndex, strDialledNumber.Length - iTIndex));
                                        }
                                        else
                                        {
                                            ci.m_strCallNumbers = strDialledNumber;
                                        }
                                    }
                                    // Single quotes are doubled, the form a quote takes inside an
                                    // SQL string literal.
                                    ci.m_strCallNumbers = ci.m_strCallNumbers.Replace("'", "''");

                                    break;
                                }
                            case "Cid":
                                {
                                    ci.m_strCallerID = strwords[1].Replace("'", "''");
                                    break;
                                }
                            case "CidType":
                                {
                                    bRet &= GetCallerIDType(strwords[1], ref ci.m_nCallerIDType);
                                    break;
                                }
                            case "RingCount":
                                {
                                    bRet &= GetRingCount(strwords[1], ref ci.m_iRingCount);
                                    break;
                                }
                            case "Subscribers":
                                {
                                    ci.m_strPRISubscriber = strwords[1].Replace("'", "''");
                                    break;
                                }
                            case "StartSaveType":
                                {
                                    bRet &= GetSaveMode(strwords[1], ref ci.m_nStartSaveMode);

                                    break;
                                }
                            case "StopSaveType":
                                {
                                    bRet &= GetSaveMode(strwords[1], ref ci.m_nEndSaveMode);
                                    break;
                                }
                            case "CallType":
                                {
                                    // Uses the save modes read so far, so StartSaveType and
                                    // StopSaveType lines after CallType do not affect the call
                                    // type.
                                    bRet &= GetCallType(strwords[1], ref ci.m_nCallType, ci.m_nStartSaveMode, ci.m_nEndSaveMode);

                                    break;
                                }
                            case "Ref":
                                {
                                    ci.m_strRefrence = strwords[1];
                                    break;
                                }
                            case "DTMF":
                                {
                                    ci.m_strDTMFCode = strwords[1];
                                    break;
                                }
                        }


                        // Advances to the next line. On the last pass this may read past the end,
                        // which is harmless.
                        strLine = decodingFile.ReadLine();
                    }
                    catch (Exception exp)
                    {
                        // Any malformed or missing header line ends the decode here with false.
                        clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                        decodingFile.Close();

                        return false;
                    }
                    i++;
                }
                decodingFile.Close();
                // Built from the Persian date and the card and channel numbers that were just
                // parsed.
                strFileDirectory = GetDestinationDirectoryPath(ci);

                // Its result is ANDed in as well, so a failed path lookup also rejects the file.
                bRet &= GetLocationID(ref ci.m_strLocationID, strFileDirectory);

                if (bRet)
                {
                    clsMain.m_Log.AddReportLog(m_strServerName + " --> Decode file : " + strFile, 1, 3);
                }
                else
                {
                    clsMain.m_Log.AddErrorLog(m_strServerName + "Decode file : " + strFile, 1, 3);
                }

                // ProcessFile moves the file to the archive only when this is true, and to
                // BadFormat otherwise.
                return bRet;
            }
            catch (Exception exp)
            {
                clsMain.m_Log.AddExceptionLog(exp.Message, 1, 3);
                return false;
            }
        }
        #endregion



        #region Stop Methods



        /// <summary>
        /// Only clears the flag. The worker ends after its current file or folder, and this method
        /// does not wait for it.
        /// </summary>
        public void Stop()
        {
            m_bContinue = false;

        }
        #endregion
        #endregion

    }
    #region RecorderServer Class
    /// <summary>
    /// Holds one recorder server's connection details and runs a clsProcess for it.
    /// </summary>
    public class clsRecorderServer
    {
        public int m_iId;
        public string m_strPath;
        public string m_strMachineName;
        public string m_strUserName;
        public string m_strPassword;
        /// <summary>
        /// Created by StartProcess. StopProcess expects it to exist.
        /// </summary>
        clsProcess m_Process;

        /// <summary>
        /// Ends the connect-retry loop in StartProcess when StopProcess is called.
        /// </summary>
        bool m_bContinue = true;


        /// <summary>
        /// Blocks the caller until Connect succeeds or StopProcess is called, then starts the
        /// worker.
        /// </summary>
        public void StartProcess()
        {
            // True whenever any backup server is configured. It is passed on as the worker's
            // database-backup flag.
            bool m_bBackupPath = clsMain.m_listBackupServers.Count > 0;

            bool m_bPathEnable = false;
            string strRootPath = "";
            string m_strGeneralSettingPointer = "";
            if (clsMain.m_listBackupServers.Count > 0)
            {
                m_bPathEnable = clsMain.m_listBackupServers[0].m_bPathEnable;
                strRootPath = clsMain.m_listBackupServers[0].m_strPath;
                m_strGeneralSettingPointer = clsMain.m_listBackupServers[0].m_strGemeralSettingPointer;
            }

            // When the first backup server enables its path, the first archive server supplies the
            // root and the pointer instead. That server must then exist.
            if (m_bPathEnable)
            {
                strRootPath = clsMain.m_listArchiveServers[0].m_strPath;
                m_strGeneralSettingPointer = clsMain.m_listArchiveServers[0].m_strGeneralSettingPointer;
            }
            // m_bPathEnable becomes the worker's path-backup flag and m_bBackupPath its
            // database-backup flag, so the names do not match the parameters.
            m_Process = new clsProcess(m_iId, m_strMachineName, m_strPath, m_bPathEnable, m_bBackupPath, strRootPath, m_strGeneralSettingPointer);
            // Retries once a second. When no backup server is configured, root and pointer stay
            // empty strings.
            while (m_bContinue)
            {
                if (Connect())
                {
                    break;
                }
                Thread.Sleep(1000);
            }
            // Runs even after StopProcess. The worker's flag is then already false, so its thread
            // ends at once.
            m_Process.Start();
        }
        /// <summary>
        /// Stops both the connect loop and the worker.
        /// </summary>
        public void StopProcess()
        {
            m_bContinue = false;
            m_Process.Stop();
        }
        /// <summary>
        /// Passes the machine name and credentials, with two fixed flags, to the authentication
        /// library, and returns its result.
        /// </summary>
        bool Connect()
        {
            return (clsAuthentication.IsAuthenticated(m_strMachineName, m_strUserName, m_strPassword, true, false));
        }



    }
    #endregion
}
