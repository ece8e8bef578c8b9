/*
 * Turns one Asterisk call record and its downloaded recording into archive-ready form. DecodeFile
 * copies the record's time, duration, call type, caller or dialed number and extension into the
 * shared clsCallInfo. It resolves card, channel and archive location through clsRSShare and ANDs
 * every lookup result into one success flag. CreateHeaderForWavFile then renders those fields as
 * ASCII key:value lines, and InsertIntoFile splices them into the recording at a fixed byte
 * offset. Finally the file is renamed to a fresh GUID, and the caller gets the new path through
 * the ref parameter even when the result is false.
 */
using System.IO;
using BRADATEC;
using System;
using System.Text;

namespace ValdaLin
{
    class clsRSAsterisk
    {
        /// <summary>
        /// Builds the text block written into the recording: an empty line, then one Key:value line
        /// per field in a fixed order. Start and stop time both come from ci, so DecodeFile must
        /// fill m_iGregorianStartSaveDateTime and m_iDuration before this runs. Any exception,
        /// including one from the file write, is logged and reported as false rather than thrown.
        /// </summary>
        static bool CreateHeaderForWavFile(string strFilePath, clsCallInfo ci)
        {
            try
            {
                string strData = Environment.NewLine;
                strData = strData + "NORVIVEX" + Environment.NewLine;
                strData = strData + "STARTSAVE:" + ci.m_iGregorianStartSaveDateTime.ToString() + Environment.NewLine;
                // The stop time is derived by clsRSShare from the start timestamp string and the
                // duration, so no separate end time is kept in ci.
                strData = strData + "StopSAVE:" + clsRSShare.GetStopSaveDateTime(ci.m_iGregorianStartSaveDateTime.ToString(), ci.m_iDuration) + Environment.NewLine;
                strData = strData + "Server:" + ci.m_strRecordServerName + Environment.NewLine;
                strData = strData + "Card:" + ci.m_iCardNum.ToString() + Environment.NewLine;
                strData = strData + "Channel:" + ci.m_iChannelNum.ToString() + Environment.NewLine;
                strData = strData + "Diallednumbers:" + ci.m_strCallNumbers + Environment.NewLine;
                strData = strData + "Cid:" + ci.m_strCallerID + Environment.NewLine;
                strData = strData + "CidType:" + "Asterisk" + Environment.NewLine;
                strData = strData + "RingCount:" + ci.m_iRingCount.ToString() + Environment.NewLine;
                strData = strData + "Subscribers:" + ci.m_strPRISubscriber + Environment.NewLine;
                strData = strData + "StartSaveType:" + "Asterisk" + Environment.NewLine;
                strData = strData + "StopSaveType:" + "Asterisk" + Environment.NewLine;
                // Several spellings of one call type collapse to a single canonical word:
                // INCOMMING, MISSED, MANUAL, OUTGOING or EXTENTION. Any other value falls to the
                // default branch, including the "Null" that DecodeFile assigns to an unclassified
                // call, and the header then has no CallType line at all.
                switch (ci.m_strCallType)
                {
                    case "INCOMMING":
                    case "Incoming_Call":
                        strData = strData + "CallType:" + "INCOMMING" + Environment.NewLine; break;
                    case "MISSED":
                    case "Incoming_Missed_Call":
                    case "Outgoing_Missed_Call":
                    case "Missed_Call":
                        strData = strData + "CallType:" + "MISSED" + Environment.NewLine; break;
                    case "MANUAL":
                    case "Manual_Call":
                        strData = strData + "CallType:" + "MANUAL" + Environment.NewLine; break;
                    case "OUTGOING":
                    case "Outgoing_Call":
                        strData = strData + "CallType:" + "OUTGOING" + Environment.NewLine; break;
                    case "EXTENTION":
                        strData = strData + "CallType:" + "EXTENTION" + Environment.NewLine; break;
                    default: break;
                }
                strData = strData + "Ref:" + ci.m_strRefrence + Environment.NewLine;
                strData = strData + "DTMF:" + ci.m_strDTMFCode + Environment.NewLine;

                // ASCII encoding turns any character outside the 7-bit range, for example in a
                // caller ID, into '?', so each header character takes exactly one byte.
                byte[] bytesToWrite = ASCIIEncoding.ASCII.GetBytes(strData);
                // Insertion shifts the existing bytes from the offset onward instead of
                // overwriting them, so the file grows by exactly bytesToWrite.Length.
                InsertIntoFile(strFilePath, 58, bytesToWrite);//بعد از هدر اصلی ما xx بایت وارد می‌کنیم

                clsMain.g_LogMng.AddReportLog("Add header for File about information");
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Inserts bytes in place by buffering everything after offset, writing extraBytes at
        /// offset and writing the buffered tail back behind them. For a 1000-byte file and offset
        /// 58, 942 bytes are held in memory and rewritten starting at 58 plus the inserted length.
        /// The whole tail sits in memory at once, so memory use grows with file size. The file must
        /// already exist, because FileMode.Open throws otherwise.
        /// </summary>
        static void InsertIntoFile(string strFilePath, long offset, byte[] extraBytes)
        {
            using (FileStream output = new FileStream(strFilePath, FileMode.Open))
            {
                // Math.Max keeps the buffer length at zero when the file is shorter than offset,
                // so nothing is read back in that case.
                byte[] tail = new byte[Math.Max(0, output.Length - offset)];
                output.Position = offset;
                int read = 0;
                // Read may return fewer bytes than requested, so the loop keeps reading until the
                // tail is full. A zero return ends it early, and only the bytes actually read are
                // written back.
                while (read < tail.Length)
                {
                    int n = output.Read(tail, read, tail.Length - read);
                    if (n <= 0) break;
                    read += n;
                }
                output.Position = offset;
                output.Write(extraBytes, 0, extraBytes.Length);
                output.Write(tail, 0, read);
                output.Close();
            }
        }

        /// <summary>
        /// Fills ci for one Asterisk recording and prepares the file on disk. Every helper result
        /// is folded into bFlag with &amp;=, so a failed lookup does not stop later steps: the
        /// header is still written, the file still renamed, and false is returned. A null aci
        /// returns false before ci or the file is touched. Exceptions, such as a non-numeric
        /// duration, are logged and return false; depending on where it fails, the header may
        /// already be written while the old name remains.
        /// </summary>
        public static bool DecodeFile(ref string strFile, int iRecorderServerId, string strRecorderServerIP, ref clsCallInfo ci, string strGeneralSettingPointer, string strArchiveRootDirectory, ref string strArchiveLastDirectory, clsAsteriskManager.clsAsteriskCallInfo aci)
        {
            try
            {
                clsMain.g_LogMng.AddReportLog("Start decoding ...", 2);
                bool bFlag = true;

                if (aci == null)
                {
                    clsMain.g_LogMng.AddErrorLog("There is no information from my sql", 2);
                    return false;
                }
                else
                {
                    ci.m_iRecordServerID = iRecorderServerId;
                    clsMain.g_LogMng.AddReportLog("RS Id : " + ci.m_iRecordServerID.ToString(), 2);
                    ci.m_strRecordServerName = strRecorderServerIP;
                    clsMain.g_LogMng.AddReportLog("RS Name : " + ci.m_strRecordServerName, 2);

                    // A new GUID becomes the file's new base name and, further down, its
                    // reference, so one value links the renamed file to its record.
                    ci.m_strFileName = clsGeneralTools.CreateGuid();
                    clsMain.g_LogMng.AddReportLog("File Name : " + ci.m_strFileName, 2);

                    bFlag &= clsRSShare.GetFileType(strFile, ref ci.m_nSaveType);
                    clsMain.g_LogMng.AddReportLog("File Type : " + ci.m_nSaveType.ToString(), 2);

                    // Only mp3 recordings are marked as processed here; other types keep whatever
                    // m_nIsProcessed ci already holds.
                    if (ci.m_nSaveType == TFileType.mp3)
                    { ci.m_nIsProcessed = TIsProcessedVaue.ProcessSuccessfully; }

                    // The call time is formatted as a 14-digit string: a four-digit year, then two
                    // digits each for month, day, hour, minute and second. GetStartSaveDateTime
                    // receives it and fills the Gregorian, Persian, date-only, time and weekday
                    // fields of ci by ref.
                    string strTemp = aci.m_dtCallData.Year.ToString("0000") + aci.m_dtCallData.Month.ToString("00") + aci.m_dtCallData.Day.ToString("00") +
                        aci.m_dtCallData.Hour.ToString("00") + aci.m_dtCallData.Minute.ToString("00") + aci.m_dtCallData.Second.ToString("00");
                    bFlag &= clsRSShare.GetStartSaveDateTime(strTemp, ref ci.m_iGregorianStartSaveDateTime, ref ci.m_iPersianStartSaveDateTime, ref ci.m_iStartSaveDateGregorian, ref ci.m_iStartSaveDatePersian, ref ci.m_iStartSaveTime, ref ci.m_nWeekDay);
                    clsMain.g_LogMng.AddReportLog("GStartSaveDateTime : " + ci.m_iGregorianStartSaveDateTime.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("PStartSaveDateTime : " + ci.m_iPersianStartSaveDateTime.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("GStartSaveDate : " + ci.m_iStartSaveDateGregorian.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("PStartSaveDate : " + ci.m_iStartSaveDatePersian.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("StartSaveTime : " + ci.m_iStartSaveTime.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("WeekDay : " + ci.m_nWeekDay.ToString(), 2);

                    // Convert.ToInt64 throws on an empty or non-numeric duration, which sends the
                    // whole call to the catch block and a false result.
                    ci.m_iDuration = Convert.ToInt64(aci.m_strDuration);
                    clsMain.g_LogMng.AddReportLog("Duration : " + ci.m_iDuration.ToString(), 2);

                    // The card is always looked up with the literal number "1" for this server;
                    // the channel is then resolved on that card by the Asterisk channel name.
                    bFlag &= clsRSShare.GetCardID(iRecorderServerId, "1", ref ci.m_iCardID, ref ci.m_iCardNum);
                    clsMain.g_LogMng.AddReportLog("Card Id : " + ci.m_iCardID.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("Card Num : " + ci.m_iCardNum.ToString(), 2);

                    bFlag &= clsRSShare.GetChannelID(iRecorderServerId, ci.m_iCardID, aci.m_strChannelName, ref ci.m_iChannelID, ref ci.m_iChannelNum);
                    clsMain.g_LogMng.AddReportLog("Channel Id : " + ci.m_iChannelID.ToString(), 2);
                    clsMain.g_LogMng.AddReportLog("Channel Name : " + ci.m_strChannelName, 2);

                    // Caller ID is copied only for incoming and missed calls, and dialed numbers
                    // only for outgoing ones; incoming and missed calls also get a ring count of
                    // 0. An eNone call is stored as "Null" with no other fields, and an enum value
                    // not listed here leaves the call type as it was.
                    switch (aci.m_eCallType)
                    {
                        case clsAsteriskManager.clsAsteriskCallInfo.eCallType.eIncomming:
                            ci.m_strCallType = "Incoming_Call"; ci.m_strCallerIDType = "Asterisk";
                            clsMain.g_LogMng.AddReportLog("CallType : " + ci.m_strCallType, 2);
                            ci.m_strCallerID = aci.m_strCallerId;
                            clsMain.g_LogMng.AddReportLog("CallerId : " + ci.m_strCallerID, 2);
                            clsMain.g_LogMng.AddReportLog("CallerIdType : Asterisk", 2);
                            ci.m_iRingCount = 0;
                            clsMain.g_LogMng.AddReportLog("Ring Count : " + ci.m_iRingCount.ToString(), 2);
                            break;
                        case clsAsteriskManager.clsAsteriskCallInfo.eCallType.eMiss:
                            ci.m_strCallType = "Missed_Call"; ci.m_strCallerIDType = "Asterisk";
                            clsMain.g_LogMng.AddReportLog("CallType : " + ci.m_strCallType, 2);
                            ci.m_strCallerID = aci.m_strCallerId;
                            clsMain.g_LogMng.AddReportLog("CallerId : " + ci.m_strCallerID, 2);
                            clsMain.g_LogMng.AddReportLog("CallerIdType : Asterisk", 2);
                            ci.m_iRingCount = 0;
                            clsMain.g_LogMng.AddReportLog("Ring Count : " + ci.m_iRingCount.ToString(), 2);
                            break;
                        case clsAsteriskManager.clsAsteriskCallInfo.eCallType.eNone:
                            ci.m_strCallType = "Null";
                            clsMain.g_LogMng.AddReportLog("CallType : " + ci.m_strCallType, 2);
                            break;
                        case clsAsteriskManager.clsAsteriskCallInfo.eCallType.eOutgoing:
                            ci.m_strCallType = "Outgoing_Call";
                            clsMain.g_LogMng.AddReportLog("CallType : " + ci.m_strCallType, 2);
                            ci.m_strCallNumbers = aci.m_strNumber;
                            clsMain.g_LogMng.AddReportLog("Dialed Numbers : " + ci.m_strCallNumbers, 2);
                            break;
                    }
                    ci.m_strPRISubscriber = aci.m_strExtention;
                    clsMain.g_LogMng.AddReportLog("Subscriber : " + ci.m_strPRISubscriber, 2);

                    ci.m_strStartSaveMode = "Asterisk";
                    clsMain.g_LogMng.AddReportLog("Start Save Mode : Asterisk", 2);
                    ci.m_strEndSaveMode = "Asterisk";
                    clsMain.g_LogMng.AddReportLog("End Save Mode : Asterisk", 2);

                    ci.m_strRefrence = ci.m_strFileName;
                    clsMain.g_LogMng.AddReportLog("Ref : " + ci.m_strRefrence, 2);

                    string strTarget_Dir_Ex = "";
                    // GetLocationID resolves the archive location from the Persian start date,
                    // server name, card and channel, and may update strArchiveLastDirectory for
                    // the caller through its ref parameter.
                    bFlag &= clsRSShare.GetLocationID(ref ci.m_strLocationID, strArchiveRootDirectory, ref strArchiveLastDirectory, ci.m_iStartSaveDatePersian, ci.m_strRecordServerName, ci.m_iCardNum, ci.m_iChannelNum, ref strTarget_Dir_Ex, strGeneralSettingPointer);
                    clsMain.g_LogMng.AddReportLog("Location Id : " + ci.m_strLocationID, 2);
                    clsMain.g_LogMng.AddReportLog("Archive dir : " + strArchiveLastDirectory, 2);

                    // The log level reflects only the lookups made so far; the header result is
                    // added to bFlag afterwards.
                    if (bFlag)
                    {
                        clsMain.g_LogMng.AddReportLog(strRecorderServerIP + " --> Decode file : " + strFile);
                    }
                    else
                    {
                        clsMain.g_LogMng.AddErrorLog(strRecorderServerIP + " --> Decode file : " + strFile);
                    }

                    // The header must be written before the rename, because CreateHeaderForWavFile
                    // works on the old path still held in strFile.
                    bFlag &= CreateHeaderForWavFile(strFile, ci);

                    // The new path keeps the original directory and extension and swaps only the
                    // base name for the GUID, adding a separator when the directory lacks a
                    // trailing backslash.
                    string strNewFileNameWithPath = Path.GetDirectoryName(strFile);
                    if (!strNewFileNameWithPath.EndsWith("\\"))
                        strNewFileNameWithPath += "\\";
                    strNewFileNameWithPath = strNewFileNameWithPath + ci.m_strFileName + Path.GetExtension(strFile);
                    clsMain.g_LogMng.AddReportLog("New Name : " + strNewFileNameWithPath, 2);

                    File.Move(strFile, strNewFileNameWithPath);
                    clsMain.g_LogMng.AddReportLog("Move from " + strFile + " to " + strNewFileNameWithPath);

                    // Writing back to the ref parameter lets the caller continue with the renamed
                    // file.
                    strFile = strNewFileNameWithPath;
                    clsMain.g_LogMng.AddReportLog("File Path : " + strFile, 2);

                    return bFlag;
                }
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message);
                return false;
            }
        }
    }
}
