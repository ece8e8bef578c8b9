/*
 * Decodes a recording's header, read by CGeneral.GetTHW64BitHeader as text lines, into a
 * clsCallInfo. DecodeFile sets the server fields and file type, then passes each line, with CR and
 * LF removed, to DecodeLine. DecodeLine splits the line on '|' and dispatches on the second field
 * to a decoder that writes straight into ci fields through ref parameters; fields inside a record
 * are "name:value" pairs unpacked by DecodeData. Line order matters: a Save stop needs the start
 * stored by an earlier Save start, and each Number line depends on the previous one's type.
 * Afterwards the number sources are merged and the archive location is registered.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using LanriLio;
using DataConversion;
using MSILog;

namespace ValdaLin
{
    class clsRSTHW64
    {
        /// <summary>
        /// Expects "d/M/yyyy H:m:s". The result is packed as yyyyMMddHHmmss, for example
        /// "21/03/2024 14:30:05" gives 20240321143005. Any other shape returns 0.
        /// </summary>
        static private long ConvertStringDataToLongDate(string strDateTime)
        {
            // A parse error is logged and gives 0; in DecodeSave that 0 becomes "0", which is too
            // short for the 14-digit parse in clsRSShare, so the start or stop decode fails.
            try
            {
                int iDay,iMonth,iYear,iHour,iMinute,iSecond;
                string[] strSplite = strDateTime.Split(' ');
                // Date and time must be separated by exactly one space; two spaces give three
                // parts and return 0 without any log entry.
                if(strSplite.Length == 2)
                {
                    string[] strDate = strSplite[0].Split('/');
                    iDay   = Convert.ToInt32(strDate[0]);
                    iMonth = Convert.ToInt32(strDate[1]);
                    // A date or time with fewer than three parts throws on the index and is logged
                    // in the catch.
                    iYear  = Convert.ToInt32(strDate[2]);

                    string[] strTime = strSplite[1].Split(':');
                    iHour   = Convert.ToInt32(strTime[0]);
                    iMinute = Convert.ToInt32(strTime[1]);
                    iSecond = Convert.ToInt32(strTime[2]);

                    // The int terms stay in range for real dates, and the year term is long
                    // because the literal is long, so 2024 × 10000000000 does not overflow.
                    return  iYear * 10000000000 +
                            iMonth * 100000000 +
                            iDay * 1000000 +
                            iHour * 10000 +
                            iMinute * 100 +
                            iSecond;
                }
            }
            catch(Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
            }
            return 0;
        }
        /// <summary>
        /// Splits on ':' and needs exactly two parts, returning the value untrimmed, so
        /// "Status:Start" gives "Start" while "Time:14:30" fails; on failure strValue is left
        /// unchanged.
        /// </summary>
        static private bool DecodeData(string strData,ref string strValue)
        {
            try
            {
                string[]  strSplite = strData.Split(':');
                if (strSplite.Length == 2)
                {
                    strValue = strSplite[1];
                    return true;
                }
                else
                {
                    clsMain.g_LogMng.AddErrorLog("Incorrect format > " + strData, 1, 3);
                    return false;
                }
            }
            catch(Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message +" > "+ strData, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// An Info record carries four name:value fields: file name, server, card number and
        /// channel number.
        /// </summary>
        static private bool DecodeInfo(string strFileName,string strServerName, string strCardNum, string strChannelNum,ref string strFile, string strRecordServerName, int iRecordServerId,ref int iCardId, ref ulong iCardNum,ref int iChannelId,ref int iChannelNum, ref string strChannelName)
        {
            try
            {
                bool bRe = true;
                if (!DecodeData(strFileName, ref strFile))
                {
                    return false;
                }
                string strHexCardNum = "";
                if (!DecodeData(strCardNum, ref strHexCardNum))
                {
                    return false;
                }
                // The card field is hex with an optional 0x or 0X prefix, so "0x1A" becomes 26 and
                // is passed on as "26"; text that is not hex throws and returns false.
                strHexCardNum = Convert.ToUInt64(strHexCardNum.ToLower().Replace("0x", ""), 16).ToString();

                // Combined with &=, so a failed card lookup does not stop the channel lookup,
                // which then uses whatever iCardId holds.
                bRe &= clsRSShare.GetCardID(iRecordServerId, strHexCardNum, ref iCardId, ref iCardNum);

                string strChannel = "";
                if (!DecodeData(strChannelNum, ref strChannel))
                {
                    return false;
                }
                // The card number goes to the channel lookup as decimal text, not as the hex from
                // the header.
                bRe &= clsRSShare.GetChannelID(iRecordServerId, iCardId, strChannel, ref iChannelId, ref iChannelNum,ref strChannelName,strRecordServerName,iCardNum.ToString());

                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// strDate is the line's first field, the stamp of the Save event. A start status stores
        /// the packed start values, and a stop status sets the duration from that stored start. Any
        /// other status returns true at once, without reading the sampling field.
        /// </summary>
        static private bool DecodeSave(string strDate,string strStatus,string strBy,string strSampeling,ref long iGregorianStartSaveDateTime,ref long iPersianStartSaveDateTime,ref long iStartSaveDateGregorian,ref long iStartSaveDatePersian ,ref long iStartSaveTime,ref TWeekDay nWeekDay,ref long iDuration,ref string strStartSaveMode, ref string strEndSaveMode,ref TFileType nFileType)
        {
            try
            {
                bool bRe = true;
                // Parsed before the status is known; a bad stamp gives 0, which then fails the
                // start or stop decode.
                long nData = ConvertStringDataToLongDate(strDate);

                string strTempStatus = "";
                if(!DecodeData(strStatus,ref strTempStatus))
                {
                    return false;
                }
                string strTempBy = "";
                if(!DecodeData(strBy,ref strTempBy))
                {
                    return false;
                }

                if(strTempStatus.ToLower() == "start")
                {
                    bRe &= clsRSShare.GetStartSaveDateTime(nData.ToString(),ref iGregorianStartSaveDateTime,ref iPersianStartSaveDateTime, ref iStartSaveDateGregorian,ref iStartSaveDatePersian, ref iStartSaveTime, ref nWeekDay);
                    // The save mode is stored whether or not the date decode succeeded.
                    strStartSaveMode = strTempBy;
                }
                else if (strTempStatus.ToLower() == "stop")
                {
                    // Uses the start saved by an earlier start line; if the field still holds 0,
                    // "0" fails to parse and the duration keeps its value.
                    bRe &= clsRSShare.GetDuration(nData.ToString(),iGregorianStartSaveDateTime.ToString(),ref iDuration);
                    strEndSaveMode = strTempBy;
                }
                else
                {
                    return true;
                }

                // An mp3 keeps its type and ignores the sampling field; for other files the
                // header's sampling overrides the type GetFileType guessed from the file.
                if (nFileType == TFileType.mp3)
                {
                    return bRe;
                }
                string strTempSampeling = "";
                if(!DecodeData(strSampeling,ref strTempSampeling))
                {
                    return false;
                }
                // The match is exact and case-sensitive; any other sampling text fails the record
                // and leaves nFileType unchanged.
                if(strTempSampeling == "8KHz_8Bit_Alaw_Mono")
                {
                    nFileType = TFileType.wavAlaw_8000HZ_Mono;
                }
                else if (strTempSampeling == "8KHz_8Bit_Alaw_Sterio")
                {
                    nFileType = TFileType.wavAlaw_8000HZ_Sterio;
                }
                else
                {
                    return false;
                }

                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        } 
        /// <summary>
        /// Only a start status reads the call type; any other status returns true and keeps the
        /// earlier value.
        /// </summary>
        static private bool DecodeCallWindow(string strStatus,string strCallType,ref string strCallType64)
        {
            try
            {
                string strTemp = "";
                if(!DecodeData(strStatus,ref strTemp))
                {
                    return false;
                }
                if (strTemp.ToLower() == "start")
                {
                    string strTempCallType = "";
                    if(!DecodeData(strCallType,ref strTempCallType))
                    {
                        return false;
                    }
                    strCallType64 = strTempCallType;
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
        /// strPreType is the raw type field of the previous Number line, including its "name:"
        /// prefix, and is compared with the raw strType. A type equal to the previous line's
        /// replaces the stored value. A different type appends to it, as does the first Number
        /// line, where strPreType is empty.
        /// </summary>
        static private bool DecodeNumber(string strPreType,string strType,string strValue,
                                        ref string strPRINumber,ref string strPRICID,
                                        ref string strPRIDID,ref string strDtmf ,ref string strPalseNumber,
                                        ref string strDtmdCid,ref string strFsk,ref string strCallerIDType)
        {
            try
            {
                bool bRe = true;
                string strValueType = "";
                if(!DecodeData(strType,ref strValueType))
                {
                    return false;
                }
                // Unlike DecodeData, this strips the prefix case-insensitively by lowercasing the
                // whole field and keeps any further colons, so "Value:12AB" gives "12ab" and
                // "value:1:2" gives "1:2".
                string strV = strValue.ToLower().Replace("value:", "");
                // "None" until a CID line sets the type; lines that are not CID keep it.
                if (strCallerIDType.Length == 0)
                    strCallerIDType = "None";
                // The type match is case-sensitive; an unknown type changes nothing and returns
                // true. The four DTMF voice and dial types all write to strDtmf: DTMF_Dial "12"
                // then DTMF_Dial "123" leaves "123", while DTMF_Dial "12" then DTMF_Voice "5"
                // gives "125".
                switch (strValueType)
                {
                        // Dtmf
                        case "DTMF_Voice" :
                            if (strPreType == strType)
                            {
                                strDtmf = strV;
                            }
                            else
                            {
                                strDtmf += strV;
                            }
                            break;
                        // Dtmf
                        case "DTMF_Dial":
                            if (strPreType == strType)
                            {
                                strDtmf = strV;
                            }
                            else
                            {
                                strDtmf += strV;
                            }
                            break;
                        // Pulse
                        case "Pulse_Dial":
                            if (strPreType == strType)
                            {
                                strPalseNumber = strV;
                            }
                            else
                            {
                                strPalseNumber += strV;
                            }
                            break;       
                        // Dtmf CID
                        case "DTMF_CID":
                            // Each CID type records its name, so the last CID line decides
                            // strCallerIDType.
                            strCallerIDType = strValueType;
                            if (strPreType == strType)
                            {
                                strDtmdCid = strV;
                            }
                            else
                            {
                                strDtmdCid += strV;
                            }
                            break;
                        // PRI dialled digits go to strPRINumber, which CreatCallNumber_Cid puts
                        // first in the call number.
                        case "PRI_Dial":
                            if (strPreType == strType)
                            {
                                strPRINumber = strV;
                            }
                            else
                            {
                                strPRINumber += strV;
                            }
                            break;
                                
                        // Fsk CID
                        case "FSK_CID":
                            strCallerIDType = strValueType; ;
                            if (strPreType == strType)
                            {
                                strFsk = strV;
                            }
                            else
                            {
                                strFsk += strV;
                            }
                            break;
                        case "PRI_CID":
                            strCallerIDType = strValueType;
                            if (strPreType == strType)
                            {
                                strPRICID = strV;
                            }
                            else
                            {
                                strPRICID += strV;
                            }
                            break;
                        // The DID value is stored on its own; CreatCallNumber_Cid does not use it.
                        case "PRI_DID":
                            if (strPreType == strType)
                            {
                                strPRIDID = strV;
                            }
                            else
                            {
                                strPRIDID += strV;
                            }
                            break;
                        case "DTMF_Voice_Network":
                            if (strPreType == strType)
                            {
                                strDtmf = strV;
                            }
                            else
                            {
                                strDtmf += strV;
                            }
                            break;
                        case "DTMF_Voice_Subscriber":
                            if (strPreType == strType)
                            {
                                strDtmf = strV;
                            }
                            else
                            {
                                strDtmf += strV;
                            }
                            break;
                    default:
                            break;
                }
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Joins the four values as given, with no range check, so 03, 21, 14 and 30 give "03/21
        /// 14:30"; if any field fails, the earlier value is kept.
        /// </summary>
        static private bool DecodeFskDateTime(string strMonth,string strDay,string strHour,string strMinute,ref string strFskDateTime)
        {
            try
            {
                bool bRe = true;
                string strTempMonth = "";
                if(!DecodeData(strMonth,ref strTempMonth))
                {
                    return false;
                }
                string strTempDay = "";
                if(!DecodeData(strDay,ref strTempDay))
                {
                    return false;
                }
                string strTempHour = "";
                if(!DecodeData(strHour,ref strTempHour))
                {
                    return false;
                }
                string strTempMinute = "";
                if(!DecodeData(strMinute,ref strTempMinute))
                {
                    return false;
                }
                strFskDateTime = strTempMonth + "/" + strTempDay + " " + strTempHour + ":" + strTempMinute;
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        static private bool DecodeRingTime(string strRingTime,ref int iRingTime)
        {
            try
            {
                string strTemp = "";
                if(!DecodeData(strRingTime,ref strTemp))
                {
                    return false;
                }
                // The value goes into the field the caller passed, which DecodeLine maps to
                // ci.m_iRingCount; a non-number throws and returns false.
                iRingTime = Convert.ToInt32(strTemp);
                return true;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        static private bool DecodeVox(string strStatus)
        {
            return true;
        }
        /// <summary>
        /// Field 1 names the record and field 0 holds its stamp. Lines with fewer than two fields
        /// and unknown record names are skipped and return true. Each known record needs an exact
        /// field count, four or more for Number, and a wrong count is logged and returns false. A
        /// Hook line with three fields is accepted but not decoded.
        /// </summary>
        static private bool DecodeLine(string strLine,ref clsCallInfo ci,ref string strNumberType)
        {
            try
            {
                bool bRe = true;
                string[] strSplit = strLine.Split('|');
                if (strSplit.Length >= 2)
                {
                    switch (strSplit[1])
                    {
                        case "Info":
                            if (strSplit.Length == 6)
                            {
                                bRe &= DecodeInfo(strSplit[2], strSplit[3], strSplit[4], strSplit[5], ref ci.m_strFileName, ci.m_strRecordServerName, ci.m_iRecordServerID, ref ci.m_iCardID, ref ci.m_iCardNum, ref ci.m_iChannelID, ref ci.m_iChannelNum, ref ci.m_strChannelName);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - Info", 1, 3);
                                bRe = false;
                            }
                            break;
                        case "RingTime":
                            if (strSplit.Length == 3)
                            {
                                bRe &= DecodeRingTime(strSplit[2], ref ci.m_iRingCount);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - RingTime", 1, 3);
                                bRe = false;
                            }
                            break;
                        case "Save":
                            // Linq Count() on the array gives the same value as Length.
                            if (strSplit.Count() == 5)
                            {
                                bRe &= DecodeSave(strSplit[0], strSplit[2], strSplit[3], strSplit[4], ref ci.m_iGregorianStartSaveDateTime, ref ci.m_iPersianStartSaveDateTime, ref ci.m_iStartSaveDateGregorian, ref ci.m_iStartSaveDatePersian, ref ci.m_iStartSaveTime, ref ci.m_nWeekDay, ref ci.m_iDuration, ref ci.m_strStartSaveMode, ref ci.m_strEndSaveMode, ref ci.m_nSaveType);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - Save", 1, 3);
                                bRe = false;
                            }
                            break;
                        case "Hook":
                            if (strSplit.Length == 3)
                            {
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - Hook", 1, 3);
                                bRe = false;
                            }
                            break;
                        case "CallWindow":
                            if (strSplit.Length == 5)
                            {
                                bRe &= DecodeCallWindow(strSplit[2], strSplit[3], ref ci.m_strCallType);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - CallWindow", 1, 3);
                                bRe = false;
                            }
                            break;
                        case "Number":
                            if (strSplit.Length >= 4)
                            {
                                bRe &= DecodeNumber(strNumberType, strSplit[2], strSplit[3], ref ci.m_strPRINumber, ref ci.m_strPRICallerID, ref ci.m_strPRISubscriber, ref ci.m_strDTMFCode, ref ci.m_strPalsNumber, ref ci.m_strDtmfCid, ref ci.m_strFsk, ref ci.m_strCallerIDType);
                                // Updated after the decode, so the next Number line compares with
                                // this one; other records between Number lines leave it unchanged.
                                strNumberType = strSplit[2];
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - Number", 1, 3);
                                bRe = false;
                            }
                            break;
                        case "FSKDateTime":
                            if (strSplit.Length == 6)
                            {
                                bRe &= DecodeFskDateTime(strSplit[2], strSplit[3], strSplit[4], strSplit[5], ref ci.m_strFskDateTime);
                            }
                            else
                            {
                                clsMain.g_LogMng.AddReportLog(strLine + " --> false Length - Decode file - FSKDateTime", 1, 3);
                                bRe = false;
                            }
                            break;
                        default:
                            break;
                    }
                }
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        static public bool DecodeFile(string strFile,int iRecorderServerId,string strRecorderServerName,ref clsCallInfo ci, string strGeneralSettingPointer, string strArchiveRootDirectory, ref string strArchiveLastDirectory)
        {
            try
            {
                bool bRe = true;
                // Set first so that DecodeInfo can pass them to the channel lookup.
                ci.m_iRecordServerID = iRecorderServerId;
                ci.m_strRecordServerName = strRecorderServerName;
                bRe &= clsRSShare.GetFileType(strFile, ref ci.m_nSaveType);
                // An mp3 is marked as processed here, before its header is read, and keeps that
                // mark even if later decoding fails.
                if (ci.m_nSaveType == TFileType.mp3)
                {
                    ci.m_nIsProcessed = TIsProcessedVaue.ProcessSuccessfully;
                }
                // An empty list returns false before any line is read, with the server fields and
                // file type already written into ci.
                List<string> strLine = CGeneral.GetTHW64BitHeader(strFile);
                if (strLine.Count() == 0)
                {
                    clsMain.g_LogMng.AddErrorLog("Decode File, file has 0 bytes", 1, 3);
                    return false;
                }
                string strNumberType = "";
                // Every line is decoded even after one fails; the &= only records the failure.
                for (int i = 0; i < strLine.Count; i++)
                {
                    bRe &= DecodeLine(strLine[i].Replace("\r", "").Replace("\n", ""),ref ci,ref strNumberType);
                }
                // Runs after the loop because each number may be built from several lines.
                bRe &= CreatCallNumber_Cid(   ref ci.m_strCallNumbers,
                                            ref ci.m_strCallerID,
                                            ci.m_strPalsNumber,
                                            ci.m_strDTMFCode,
                                            ci.m_strDtmfCid,
                                            ci.m_strFsk,
                                            ci.m_strPRINumber,
                                            ci.m_strPRICallerID);

                string strFullPath = "";
                // The archive folder follows ci.m_iStartSaveDatePersian, so a start on 1403/01/02
                // lands under 1403\1403_01\1403_01_02\, which comes back in
                // strArchiveLastDirectory. This runs even when earlier steps failed.
                bRe &= clsRSShare.GetLocationID(ref ci.m_strLocationID,strArchiveRootDirectory,ref strArchiveLastDirectory,ci.m_iStartSaveDatePersian,ci.m_strRecordServerName,ci.m_iCardNum,ci.m_iChannelNum,ref strFullPath, strGeneralSettingPointer);
                if (bRe)
                {
                    clsMain.g_LogMng.AddReportLog(strRecorderServerName + " --> Decode file : " + strFile, 1, 3);
                }
                else
                {
                    clsMain.g_LogMng.AddErrorLog(strRecorderServerName + "Decode file : " + strFile, 1, 3);
                }
                return bRe;
            }
            catch (Exception ex)
            {
                clsMain.g_LogMng.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        

        /// <summary>
        /// PRI values come first, and the other sources are appended with a tag, or used alone when
        /// nothing came before. A PRI number 555 with DTMF 1 gives "555 Dtmf:1", and no PRI with
        /// DTMF 123 and pulse 45 gives "123 Pulse:45". The caller ID is built the same way from PRI
        /// CID, DTMF CID and FSK. A null input throws and returns false without a log entry.
        /// </summary>
        private static bool CreatCallNumber_Cid(ref string strCallnumber,ref string strCallerId, string strPalsnumber, string strDtmf, string strDtmfCid, string strFsk, string strPriCallnumber, string strPriCallerid)
        {
            try
            {
                strCallnumber = strPriCallnumber;
                if (strDtmf.Length > 0)
                {
                    if (strCallnumber.Length == 0)
                        strCallnumber = strDtmf;
                    else
                        strCallnumber = strCallnumber + " Dtmf:" + strDtmf;
                }
                if (strPalsnumber.Length > 0)
                {
                    if (strCallnumber.Length == 0)
                        strCallnumber = strPalsnumber;
                    else
                        strCallnumber = strCallnumber + " Pulse:" + strPalsnumber;
                }
                strCallerId = strPriCallerid;
                if (strDtmfCid.Length > 0)
                {
                    if (strCallerId.Length == 0)
                        strCallerId = strDtmfCid;
                    else
                        strCallerId = strCallerId + " Dtmf:" + strDtmfCid;
                }
                if (strFsk.Length > 0)
                {
                    if (strCallerId.Length == 0)
                        strCallerId = strFsk;
                    else
                        strCallerId = strCallerId + " Fsk:" + strFsk;
                }
                return true;
            }
            catch
            {
                return false;
            }
        }


        
    }
}
