/*
 * Reads a recorder's per-call text file and fills a clsCallInfo with the call's timing, card,
 * channel, caller and dialled numbers, and save and call modes. DecodeFile opens the file, finds
 * the STARTSAVE header, then walks a fixed run of key:value lines. It hands each value either to
 * the small private mappers here, which turn recorder keywords into stored labels, or to
 * clsRSShare helpers. Each step's success is folded into one flag, so parsing continues past a
 * failed field. The archive location is resolved last from the server, card, channel and date
 * gathered earlier.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data.Common;
using System.IO;

namespace ValdaLin
{
    class clsRSTHW32
    {
        /// <summary>
        /// این متد حروف جداکننده t و p را از شماره حذف می کند
        /// </summary>
        /// <param name="strNumber">شماره مورد نظر</param>
        /// <returns></returns>
        static string GetDtmf(string strNumber)
        {
            // Removes every lowercase t and p wherever it appears, so "t12p3" becomes "123";
            // uppercase letters are left, which is why the dialled-number path lowercases its
            // value first.
            return strNumber.Replace("t", "").Replace("p", "");
        }

        /// <summary>
        /// این متد نوع تشخیص شماره را برمی گرداند
        /// </summary>
        /// <param name="strCallerIDType"></param>
        /// <param name="strCallerIdType_64"></param>
        /// <returns></returns>
        static bool GetCallerIDType(string strCallerIDType, ref string strCallerIdType_64)
        {
            try
            {
                // The default is set before the length check, so an empty input returns true with
                // "None" and writes no log entry.
                strCallerIdType_64 = "None";

                if (strCallerIDType.Length > 0)
                {
                    // Only the exact uppercase keywords DTMF and FSK are recognised; anything
                    // else, including lowercase spellings, maps to "None".
                    switch (strCallerIDType)
                    {
                        case "DTMF":
                            strCallerIdType_64 = "DTMF_CID";
                            break;
                        case "FSK":
                            strCallerIdType_64 = "FSK_CID";
                            break;
                        default:
                            strCallerIdType_64 = "None";
                            break;
                    }
                    clsMain.g_LogMng.AddReportLog("CallerId Type : " + strCallerIdType_64,2,3);
                }
                return true;
            }
            catch (Exception e)
            {
                // A null input fails at the Length check and lands here, returning false so the
                // caller's combined result drops to false.
                clsMain.g_LogMng.AddExceptionLog(e.Message, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// این متد نوع ذخیره سازی تماس را برمی گرداند
        /// </summary>
        /// <param name="strSaveMode"></param>
        /// <param name="strSaveMode_64"></param>
        /// <param name="bStart"> ذخیره سازی در آغاز تماس، True </param>
        /// <returns></returns>
        static bool GetSaveMode(string strSaveMode, ref string strSaveMode_64, bool bStart)
        {
            try
            {
                // Maps the recorder's save keyword to a stored label; where the keyword has a
                // start and stop sense, bStart picks which, e.g. BYHOOK gives OffHook at start and
                // OnHook at stop.
                switch (strSaveMode)
                {
                    case "BYHOOK":
                        if (bStart)
                            strSaveMode_64 = "OffHook";
                        else
                            strSaveMode_64 = "OnHook";
                        break;

                    // BYCID and BYRING both give PRI_Ring for the start and the stop alike.
                    case "BYCID":
                        strSaveMode_64 = "PRI_Ring";
                        break;

                    case "BYRING":
                        strSaveMode_64 = "PRI_Ring";
                        break;

                    case "BYUSER":
                        if (bStart)
                            strSaveMode_64 = "Manual_Start_Save";
                        else
                            strSaveMode_64 = "Manual_Stop_Save";
                        break;

                    // BYTIME is stored exactly like BYUSER, as a manual start or stop label.
                    case "BYTIME":
                        if (bStart)
                            strSaveMode_64 = "Manual_Start_Save";
                        else
                            strSaveMode_64 = "Manual_Stop_Save";
                        break;

                    default:
                        // Unknown keywords, and a null value, reach this branch and the method
                        // still returns true.
                        strSaveMode_64 = "not_used";
                        break;
                }
                clsMain.g_LogMng.AddReportLog("Save Mode : " +strSaveMode_64, 2, 3);

                return true;
            }
            catch (Exception e)
            {
                clsMain.g_LogMng.AddExceptionLog(e.Message, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// این متد نوع تماس را برمی گرداند
        /// </summary>
        /// <param name="strCallType"></param>
        /// <param name="strCallType_64"></param>
        /// <param name="strStartSaveMode_64"></param>
        /// <param name="strStopSaveMode_64"></param>
        /// <returns></returns>
        static bool GetCallType(string strCallType, ref string strCallType_64, string strStartSaveMode_64, string strStopSaveMode_64)
        {
            try
            {
                // The ref argument is overwritten for every input, and any unrecognised type
                // becomes "Null".
                switch (strCallType)
                {
                    case "OUTGOING":
                        strCallType_64 = "Outgoing_Call";
                        break;

                    case "MISSED":
                        // A missed call counts as incoming only when the stored start mode is
                        // exactly "Ring" and the stop mode "OnHook"; those come from the
                        // StartSaveType and StopSaveType lines, so their values here depend on
                        // those lines being read before CallType.
                        if (strStartSaveMode_64 == "Ring" && strStopSaveMode_64 == "OnHook")
                            strCallType_64 = "Incoming_Call";
                        else
                            strCallType_64 = "Incoming_Missed_Call";
                        break;

                    case "INCOMMING":
                        strCallType_64 = "Incoming_Call";
                        break;

                    default:
                        strCallType_64 = "Null";
                        break;
                }
                clsMain.g_LogMng.AddReportLog("CallType : " + strCallType_64, 2, 3);

                return true;
            }
            catch (Exception e)
            {
                clsMain.g_LogMng.AddExceptionLog(e.Message, 1, 3);
                return false;
            }
        }

        /// <summary>
        /// این متد صحت فایل های رکوردر را بررسی می کند و اطلاعات مربوط به تماس را برمی گرداند
        /// اطلاعاتی مانند
        /// تاریخ و زمان آغاز تماس، شماره داخلی تماس گیرنده
        /// شماره تماس گیرنده، تاریخ و زمان پایان تماس
        /// علت آغاز و پایان ضبط تماس و ...
        /// </summary>
        /// <param name="strFile">آدرس فایل مربوط به تماس</param>
        /// <param name="iRecorderServerId">شماره سرور رکوردر</param>
        /// <param name="strRecorderServerName">نام سرور رکوردر</param>
        /// <param name="ci"></param>
        /// <returns>درستی فایل</returns>
        public static bool DecodeFile(string strFile, int iRecorderServerId, string strRecorderServerName, ref clsCallInfo ci, string strGeneralSettingPointer, string strArchiveRootDirectory, ref string strArchiveLastDirectory)
        {
            try
            {
                bool bResult = true;
                // The reader is not in a using block, and the early returns below close it
                // explicitly, so any new return path needs the same.
                StreamReader srFile = new StreamReader(strFile);
                ci.m_iRecordServerID = iRecorderServerId;
                ci.m_strRecordServerName = strRecorderServerName;

                // The file type is detected from the path before any content is read, and an mp3
                // is marked as processed successfully straight away.
                bResult &= clsRSShare.GetFileType(strFile, ref ci.m_nSaveType);

                if (ci.m_nSaveType == TFileType.mp3)
                    ci.m_nIsProcessed = TIsProcessedVaue.ProcessSuccessfully;
                
                // Rejecting an empty file here also guarantees that the first ReadLine below
                // returns a line rather than null.
                if (srFile.EndOfStream)
                {
                    clsMain.g_LogMng.AddErrorLog("Decode File, file has 0 bytes", 1, 3);
                    srFile.Close();
                    return false;
                }

                string strLine = srFile.ReadLine();;
                int iLineNumber = 1;
                // The search for the STARTSAVE marker gives up once the tenth line has been read
                // or the file ends, so the marker must appear within the first nine lines.
                while (!strLine.Contains("STARTSAVE"))
                {
                    strLine = srFile.ReadLine();
                    iLineNumber++;
                    if (iLineNumber == 10 || strLine == null)
                    {
                        srFile.Close();
                        return false;
                    }
                }

                // Exactly 15 lines are processed, starting at the STARTSAVE line; unknown keys are
                // skipped but still use up a pass. If the file ends early, the null line throws on
                // the next pass and the whole decode returns false.
                for (int iNumOfLine = 0; iNumOfLine < 15; iNumOfLine++)
                {
                    try
                    {
                        // Contains matched the marker anywhere in the line, so on the first pass
                        // only, leading characters before STARTSAVE are stripped to make the key
                        // split cleanly.
                        while (iNumOfLine == 0 && !strLine.StartsWith("STARTSAVE"))
                            strLine = strLine.Remove(0, 1);

                        // The value is only the text between the first and second colon; a line
                        // with no colon throws on ssParams[1] and rejects the file.
                        string[] ssParams = strLine.Split(':');
                        ssParams[1] = ssParams[1].Trim();

                        switch (ssParams[0])
                        {

                            case "STARTSAVE":
                                // STARTSAVE is always the first line processed, so the start
                                // date-time fields are set before StopSAVE and the archive
                                // location lookup use them.
                                bResult &= clsRSShare.GetStartSaveDateTime(ssParams[1].Trim(), ref ci.m_iGregorianStartSaveDateTime, ref ci.m_iPersianStartSaveDateTime, ref ci.m_iStartSaveDateGregorian, ref ci.m_iStartSaveDatePersian, ref ci.m_iStartSaveTime, ref ci.m_nWeekDay);
                                break;
                            case "RingCount":
                                bResult &= clsRSShare.GetRingCount(ssParams[1].Trim(), ref ci.m_iRingCount);
                                break;
                            case "StopSAVE":
                                // The duration is worked out from the stop value against the
                                // stored Gregorian start date-time, passed as a string.
                                bResult &= clsRSShare.GetDuration(ssParams[1].Trim(), ci.m_iGregorianStartSaveDateTime.ToString(), ref ci.m_iDuration);
                                break;

                            case "CallType":
                                bResult &= GetCallType(ssParams[1].Trim(), ref ci.m_strCallType, ci.m_strStartSaveMode, ci.m_strEndSaveMode);
                                break;

                            case "Card":
                                // The card lookup uses the server ID current at this moment, which
                                // a later Server line can still change.
                                bResult &= clsRSShare.GetCardID(ci.m_iRecordServerID, ssParams[1].Trim(), ref ci.m_iCardID, ref ci.m_iCardNum);
                                break;

                            case "DTMF":
                                ci.m_strDTMFCode = ssParams[1].Trim();
                                break;

                            case "Channel":
                                // The channel lookup needs the card ID and number set by the Card
                                // line, so that line must come earlier for them to be filled.
                                bResult &= clsRSShare.GetChannelID(ci.m_iRecordServerID, ci.m_iCardID, ssParams[1].Trim(), ref ci.m_iChannelID, ref ci.m_iChannelNum, ref ci.m_strChannelName, ci.m_strRecordServerName, ci.m_iCardNum.ToString());
                                break;

                            case "CidType":
                                bResult &= GetCallerIDType(ssParams[1].Trim(), ref ci.m_strCallerIDType);
                                break;

                            case "Cid":                                            
                                // Single quotes are doubled, the escaping used for a quote inside
                                // an SQL string literal; dialled numbers and subscribers get the
                                // same treatment.
                                ci.m_strCallerID = ssParams[1].Trim().Replace("'","''");
                                break;

                            case "Ref":
                                ci.m_strRefrence = ssParams[1].Trim();
                                // The reference value is stored both as the reference and as the
                                // file name.
                                ci.m_strFileName = ssParams[1].Trim();
                                break;

                            case "Server":
                                // Names are compared case-insensitively, and a configured
                                // LOCALHOST counts as matching this machine's name; only a
                                // different server found in the recorder server list replaces the
                                // ID and name, otherwise the caller's values stay.
                                if (ssParams[1].Trim().ToUpper() != strRecorderServerName.ToUpper() && !(strRecorderServerName.ToUpper() == "LOCALHOST" && ssParams[1].Trim().ToUpper() == Environment.MachineName.ToUpper()))
                                {
                                    clsRecorderServer rsTemp = new clsRecorderServer();
                                    if(clsMain.g_RSMng.IsFoundInRSArray(ssParams[1].ToUpper(), ref rsTemp))
                                    {
                                        ci.m_iRecordServerID = rsTemp.m_iId;
                                        ci.m_strRecordServerName = rsTemp.m_strServerName;
                                    }
                                }
                                break;

                            case "Diallednumbers":                                            
                                string strTemp = ssParams[1].Trim().ToLower();
                                // A leading t or p means the whole value is tone digits, stored
                                // with those letters removed, e.g. "t123p4" becomes "1234".
                                if (strTemp.StartsWith("t") || strTemp.StartsWith("p"))
                                    ci.m_strCallNumbers = GetDtmf(strTemp);
                                else
                                {
                                    // Otherwise the part before the first t, or failing that the
                                    // first p, is the number and the rest is labelled DTMF, e.g.
                                    // "021555p12" becomes "021555 DTMF : 12"; t is checked first,
                                    // so a p before a t stays in the number part.
                                    if (strTemp.Contains("t"))
                                    {
                                        int iIndex = strTemp.IndexOf("t");
                                        ci.m_strCallNumbers = strTemp.Substring(0, iIndex) + " DTMF : " + GetDtmf(strTemp.Substring(iIndex, strTemp.Length - iIndex));
                                    }
                                    else if (strTemp.Contains("p"))
                                    {
                                        int iIndex = strTemp.IndexOf("p");
                                        ci.m_strCallNumbers = strTemp.Substring(0, iIndex) + " DTMF : " + GetDtmf(strTemp.Substring(iIndex, strTemp.Length - iIndex));
                                    }
                                    else
                                        ci.m_strCallNumbers = strTemp;
                                }
                                ci.m_strCallNumbers = ci.m_strCallNumbers.Replace("'","''");                                
                                break;
                            case "Subscribers":                                
                                ci.m_strPRISubscriber = ssParams[1].Trim().Replace("'", "''");                                
                                break;

                            case "StartSaveType":
                                // Start and stop modes share one mapper, and bStart true or false
                                // picks the matching start or stop label for BYHOOK, BYUSER and
                                // BYTIME.
                                bResult &= GetSaveMode(ssParams[1].Trim(), ref ci.m_strStartSaveMode, true);
                                break;

                            case "StopSaveType":
                                bResult &= GetSaveMode(ssParams[1].Trim(), ref ci.m_strEndSaveMode, false);
                                break;
                        }

                        strLine = srFile.ReadLine();
                    }
                    catch (Exception e)
                    {
                        // A failure on any single line abandons the whole file rather than
                        // skipping that line.
                        clsMain.g_LogMng.AddExceptionLog(e.Message, 1, 3);
                        srFile.Close();
                        return false;
                    }                    
                }
                
                srFile.Close();
                
                string strPath = "";
                // This runs after the reader is closed and even if earlier steps failed; it uses
                // the Persian start date, server name, card and channel numbers set above and may
                // update strArchiveLastDirectory for the caller.
                bResult &= clsRSShare.GetLocationID(ref ci.m_strLocationID, strArchiveRootDirectory, ref strArchiveLastDirectory, ci.m_iStartSaveDatePersian, ci.m_strRecordServerName, ci.m_iCardNum, ci.m_iChannelNum, ref strPath, strGeneralSettingPointer);
                
                // The result is true only if the file type, location and every mapper or helper
                // called during parsing returned true.
                if (bResult)
                    clsMain.g_LogMng.AddReportLog(strRecorderServerName + " --> Decode file : " + strFile, 1, 3);
                else
                    clsMain.g_LogMng.AddErrorLog(strRecorderServerName + "Decode file : " + strFile, 1, 3);

                return bResult;
            }
            catch (Exception e)
            {
                // Failures outside the per-line loop, such as the file failing to open, are logged
                // and reported as false.
                clsMain.g_LogMng.AddExceptionLog(e.Message, 1, 3);
                return false;
            }
        }

        
    }

}
