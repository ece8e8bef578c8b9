/*
 * Decodes raw call-record text into a clsDecodedMessage using patterns loaded from the database.
 * The constructor stores the log and database in static fields and loads all patterns. Decode
 * picks a pattern by physical layer id and keyword, expands its comma lists, turns separators into
 * spaces, and walks the format entries to cut out each field by fixed or space-delimited
 * positions. It then converts the text to dates, times and second counts, sets flags by substring
 * search and assigns a status. The pattern list, log and start/end-time flag are static, so every
 * instance and call shares them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using System.Globalization;
using MSILog;

namespace VelraTor
{
    public class clsMain
    {
        /// <summary>
        /// Static, so constructing another clsMain replaces the database for all instances.
        /// </summary>
        private static clsDatabase m_Database;


        /// <summary>
        /// Set by GetTime only when a TIME setting is S (true) or E (false). It is static and
        /// otherwise left alone, so a value left by one message carries into the next; false makes
        /// the decoder shift the time back by the duration.
        /// </summary>
        private static bool m_bStartTime = true;

        /// <summary>
        /// Static log also used by clsPattern and clsPatternFormat; it stays null until the first
        /// clsMain is constructed.
        /// </summary>
        public static clsLog m_Log;

        /// <summary>
        /// Patterns are loaded once here; call GetAllPattern again to pick up database changes.
        /// </summary>
        public clsMain(clsLog log, string strConnectionString)
        {
            m_Log = log;
            m_Database = new clsDatabase(strConnectionString);
            GetAllPattern();
        }

        /// <summary>
        /// With no patterns loaded, FindPattern's fallback to index 0 throws out of Decode, because
        /// only DecodeMessageOnPattern catches exceptions.
        /// </summary>
        public clsDecodedMessage Decode(string strRawMsg, string strPhysicalLayerId)
        {
            clsDecodedMessage dmsg = new clsDecodedMessage();
            clsPattern pat = new clsPattern();

            //Find Pattern
            pat = FindPattern(strRawMsg, m_listAllPattern, strPhysicalLayerId);

            // Must run before decoding, since the pattern's m_arr lists are empty until it splits
            // the comma strings. It runs on every call and re-parses the shared pattern object
            // each time.
            pat.GetItemsArr();

            //Decode Message Base On this Pattern
            DecodeMessageOnPattern(strRawMsg, pat, ref dmsg);

            return dmsg;
        }

        /// <summary>
        /// Replaces the static list for all instances; on a database error the list becomes empty.
        /// </summary>
        public void GetAllPattern()
        {
            m_listAllPattern = m_Database.GetAllPattern();
        }

        /// <summary>
        /// Among patterns whose physical layer id matches, returns the first one with a
        /// comma-separated keyword found in the message, e.g. keywords IN,OUT match a message
        /// containing OUT. An empty entry, as from a trailing comma, matches any message. A
        /// matching-layer pattern with no keyword becomes the fallback, the last such one winning.
        /// With no match and no fallback, index 0 is returned whatever its layer.
        /// </summary>
        private clsPattern FindPattern(string strRawMessage, List<clsPattern> listPattern, string strPhysicalLayerId)
        {
            int iDefaultPatternIndex = 0;

            for (int i = 0; i < listPattern.Count; i++)
            {
                if (listPattern[i].m_strPhysicalLayerId == strPhysicalLayerId)
                {
                    m_Log.AddReportLog("Find Pattern : Key word : " + listPattern[i].m_strKeyWord);

                    if (listPattern[i].m_strKeyWord.Length == 0)
                    {
                        iDefaultPatternIndex = i;
                    }
                    else
                    {
                        string[] arr = listPattern[i].m_strKeyWord.Split(',');
                        foreach (string str in arr)
                        {
                            if (strRawMessage.Contains(str))
                            {
                                m_Log.AddReportLog(strRawMessage + " => Pattern : " + listPattern[i].m_strName);
                                return listPattern[i];
                            }
                        }
                    }
                }
            }
            return listPattern[iDefaultPatternIndex];
        }

        /// <summary>
        /// Cuts fields out of the message by following the pattern's format entries in order. A
        /// start of -1 means skip spaces from the cursor, and an end of -1 means run to the next
        /// space; other values are fixed offsets. Any exception, such as an offset past the text,
        /// ends decoding with status 4.
        /// </summary>
        private void DecodeMessageOnPattern(string strRawMessage, clsPattern pat, ref clsDecodedMessage dmsg)
        {
            m_Log.AddReportLog("Start DecodeMessageOnPattern ph1: " + strRawMessage);

            try
            {
                // A pattern without format entries marks the record status 2 and sets no fields.
                if (pat.m_arrFormat.Count() == 0)
                {
                    dmsg.m_iStatus = 2;
                    m_Log.AddReportLog("No Format --> No important row");
                    return;
                }

                // Each row-splitter string becomes a space, so the space-based scan below also
                // breaks on those strings.
                strRawMessage = ReplaceFieldSeperatorWithSpace(strRawMessage, pat.m_arrRowSpliter);
                m_Log.AddReportLog("Start DecodeMessageOnPattern ph2: " + strRawMessage);
                strRawMessage += " "; //We put it to avoid exceptions


                dmsg.m_iDirection = 1;  //Direction inja mitone Incomming ya Outgoing bashe ke be default 1 gozashtim

                // The cursor pair. iEnd starts at 1 so the bounds test passes for any padded text
                // of two or more characters; an empty message pads to length 1, and then no field
                // is read.
                int iStart = 0;
                int iEnd = 1;

                for (int i = 0; i < pat.m_arrFormat.Count(); i++)
                {
                    // Once the cursor reaches the end, the remaining entries are skipped rather
                    // than failed.
                    if (iStart < strRawMessage.Length && iEnd < strRawMessage.Length)
                    {
                        if (pat.m_arrFormat[i].m_iStart == -1)
                        {
                            // The skip stops at most at length-2, so iEnd = iStart+1 is still a
                            // valid index.
                            while (strRawMessage[iStart] == ' ' && iStart < strRawMessage.Length - 2)
                                iStart++;
                            iEnd = iStart + 1;
                        }
                        else
                        {
                            iStart = pat.m_arrFormat[i].m_iStart;
                            iEnd = iStart + 1;
                        }

                        // An end of -1 scans to the first space, and the padding space added above
                        // guarantees there is one. A fixed end is an absolute offset, e.g. 0:EXT:4
                        // on "1234 ..." takes "1234".
                        if (pat.m_arrFormat[i].m_iEnd == -1)
                            while (iEnd < strRawMessage.Length - 1 && strRawMessage[iEnd] != ' ')
                                iEnd++;
                        else
                            iEnd = pat.m_arrFormat[i].m_iEnd;

                        string strItem = strRawMessage.Substring(iStart, iEnd - iStart);
                        m_Log.AddReportLog("Substring ph1: " + strItem);
                        // Filter words are removed before line breaks and outer spaces are
                        // stripped.
                        strItem = RemoveFilterWord(strItem, pat.m_arrFilter);
                        strItem = strItem.Replace("\r", "");
                        strItem = strItem.Replace("\n", "");
                        strItem = strItem.Trim();
                        m_Log.AddReportLog("Substring ph2: " + strItem);
                        // After the spaces that follow the field are skipped, iStart moves back
                        // one. If any space followed, it lands on a space and the next -1 start
                        // skips to the next token; if none did, the next field starts on this
                        // field's last character.
                        while (strRawMessage[iEnd] == ' ' && iEnd < strRawMessage.Length - 1)
                            iEnd++;
                        iStart = iEnd - 1;

                        m_Log.AddReportLog("Pattern Name : " + pat.m_arrFormat[i].m_strName);
                        m_Log.AddReportLog("Pattern Setting : " + pat.m_arrFormat[i].m_strSetting);
                        // Recognised names fill their field. NI and unknown names are read only to
                        // move the cursor forward.
                        switch (pat.m_arrFormat[i].m_strName)
                        {
                            case "EXT":
                                dmsg.m_strExt = strItem;
                                break;
                            case "CO":
                                dmsg.m_strCo = strItem;
                                break;
                            case "NI":
                                break;
                            case "CALLNUM":
                                dmsg.m_strCallNumber = strItem;
                                break;
                            case "CALLERID":
                                dmsg.m_strCallerID = strItem;
                                break;
                            case "DATE":
                                // Fills internal blanks of fixed-width dates, e.g. "1/ 2/ 3"
                                // becomes "1/02/03", so every part converts.
                                strItem = strItem.Replace(" ", "0");
                                dmsg.m_iStartDate = GetStartDate(strItem, pat.m_arrFormat[i].m_strSetting);
                                break;
                            case "TIME":
                                // A TIME setting of S or E also changes the shared m_bStartTime.
                                dmsg.m_iStartTime = GetTime(strItem, pat.m_arrFormat[i].m_strSetting);
                                break;
                            case "RING":
                                dmsg.m_iRing = GetRing(strItem);
                                break;
                            case "DURATION":
                                dmsg.m_iDuration = GetDuration(strItem);
                                break;
                        }
                    }
                }

                // The flags are tested against the whole padded message, not against a single
                // field.
                dmsg.m_bIsTransfer = IsTransfer(strRawMessage, pat.m_arrTransfer);
                dmsg.m_bIsInternal = IsInternal(strRawMessage, pat.m_arrInternal);
                dmsg.m_bIsNotAnswer = IsNotAnswer(strRawMessage, pat.m_arrNotAnswer);
                // AN, RC and D0 are fixed substrings matched anywhere, including inside longer
                // tokens.
                dmsg.m_bIsAnswer = IsAnswer(strRawMessage);
                dmsg.m_bIsRC = IsRC(strRawMessage);
                dmsg.m_bD0 = IsD0(strRawMessage);
                // Replaces the default 1 with the pattern's direction, which is -1 when that
                // column was NULL.
                dmsg.m_iDirection = pat.m_iDirection;

                // Runs only when the last TIME setting seen was E; the parsed time is then treated
                // as the end and moved back by the duration.
                if (!m_bStartTime)
                {
                    RecomputStartTime(ref dmsg);
                }

                // Status 1 needs a non-zero date, a non-zero time and an extension. A call at
                // exactly 00:00:00 parses to time 0 and so gets status 4.
                if (dmsg.m_iStartDate != 0 && dmsg.m_iStartTime != 0 && dmsg.m_strExt.Length != 0)
                {
                    dmsg.m_iStatus = 1; //Decoded Succesfully
                }
                else
                {
                    dmsg.m_iStatus = 4; //It is not important data
                }
            }
            catch (Exception e)
            {
                m_Log.AddExceptionLog(e.Message);
                dmsg.m_iStatus = 4;
            }
        }

        /// <summary>
        /// Splits on '/' into three numbers and orders them as yyyyMMdd by the setting's letters,
        /// ignoring case; a year below 100 gets 2000 added. Example: "7/8/9" with dmy gives
        /// 2009*10000 + 8*100 + 7 = 20090807. Unknown settings, fewer than three parts or
        /// non-numeric parts return 0.
        /// </summary>
        private int GetStartDate(string strDate, string strDateFormat)
        {
            try
            {
                string[] arr = strDate.Split('/');
                int i1 = Convert.ToInt32(arr[0]);
                int i2 = Convert.ToInt32(arr[1]);
                int i3 = Convert.ToInt32(arr[2]);

                switch (strDateFormat.ToLower())
                {
                    case "ymd":
                        {
                            if (i1 < 100)
                            {
                                i1 += 2000;
                            }
                            return (i1 * 10000) + (i2 * 100) + i3;
                        }
                    case "ydm":
                        {
                            if (i1 < 100)
                            {
                                i1 += 2000;
                            }
                            return (i1 * 10000) + (i3 * 100) + i2;
                        }
                    case "mdy":
                        {
                            if (i3 < 100)
                            {
                                i3 += 2000;
                            }
                            return (i3 * 10000) + (i1 * 100) + i2;
                        }
                    case "myd":
                        {
                            if (i2 < 100)
                            {
                                i2 += 2000;
                            }
                            return (i2 * 10000) + (i1 * 100) + i3;
                        }
                    case "dmy":
                        {
                            if (i3 < 100)
                            {
                                i3 += 2000;
                            }
                            return (i3 * 10000) + (i2 * 100) + i1;
                        }
                    case "dym":
                        {
                            if (i2 < 100)
                            {
                                i2 += 2000;
                            }
                            return (i2 * 10000) + (i3 * 100) + i1;
                        }
                    default:
                        {
                            return 0;
                        }
                }
            }
            catch
            {
                return 0;
            }
        }

        /// <summary>
        /// Parses h:m or h:m:s, with or without AM/PM, into HHmmss. PM adds 12 except at 12, and 12
        /// AM becomes 0; "2:05:09PM" gives hour 14 and 140509. The S/E flag is recorded before
        /// parsing, so an unparseable time, which returns 0, still changes it.
        /// </summary>
        private int GetTime(string strTime, string strStartOrEnd)
        {
            if (strStartOrEnd == "S")
                m_bStartTime = true;
            else if (strStartOrEnd == "E")
                m_bStartTime = false;


            try
            {
                string strTimeWithoutAMPM = "";

                if (strTime.ToUpper().Contains("AM"))
                {
                    strTimeWithoutAMPM = strTime.ToUpper().Replace("AM", "");
                }
                else if (strTime.ToUpper().Contains("PM"))
                {
                    strTimeWithoutAMPM = strTime.ToUpper().Replace("PM", "");
                }
                else
                {
                    strTimeWithoutAMPM = strTime;
                }

                string[] arrDate = strTimeWithoutAMPM.Split(':');
                int iHour = Convert.ToInt32(arrDate[0]);

                if (strTime.ToUpper().Contains("PM"))
                {
                    if (iHour == 12)
                    {
                        iHour = 12;
                    }
                    else
                    {
                        iHour += 12;
                    }
                }
                else if (strTime.ToUpper().Contains("AM"))
                {
                    if (iHour == 12)
                    {
                        iHour = 0;
                    }
                }

                int iMin = Convert.ToInt32(arrDate[1]);
                int iSec = 0;

                if (arrDate.Count() == 3)
                {
                    iSec = Convert.ToInt32(arrDate[2]);
                }

                return (10000 * iHour) + (100 * iMin) + iSec;

            }
            catch
            {
                return 0;
            }
        }

        /// <summary>
        /// Reads "a:b" as a*60+b, e.g. "01:30" gives 90. A value without a colon, or one that is
        /// not numeric, returns 0.
        /// </summary>
        private int GetRing(string strRing)
        {
            try
            {
                string[] arr = strRing.Split(':');
                int i1 = Convert.ToInt32(arr[0]);
                int i2 = Convert.ToInt32(arr[1]);

                return i1 * 60 + i2;
            }
            catch
            {
                return 0;
            }
        }
        /// <summary>
        /// Reads "h:m:s" as total seconds, e.g. "01:02:03" gives 3723. Two-part values return 0
        /// because arr[2] is missing.
        /// </summary>
        private int GetDuration(string strDuration)
        {
            try
            {
                string[] arr = strDuration.Split(':');
                int i1 = Convert.ToInt32(arr[0]);
                int i2 = Convert.ToInt32(arr[1]);
                int i3 = Convert.ToInt32(arr[2]);

                return (i1 * 60 * 60) + (i2 * 60) + i3;
            }
            catch
            {
                return 0;
            }
        }

        /// <summary>
        /// Static, so every clsMain shares the list; GetAllPattern fills it.
        /// </summary>
        private static List<clsPattern> m_listAllPattern = new List<clsPattern>();

        /// <summary>
        /// Treats the parsed time as the call's end and subtracts the duration in seconds. A
        /// negative result wraps by a day and steps the date back one day, repeating for durations
        /// longer than a day. Example: 000500 (300 s) minus 600 gives -300, which wraps to 86100
        /// and becomes 235500 on the previous date. If the date does not parse as yyyyMMdd, the
        /// time still wraps but the date stays.
        /// </summary>
        private void RecomputStartTime(ref clsDecodedMessage dmsg)
        {
            int iHour = dmsg.m_iStartTime / 10000;
            // iMin first holds mmss and is then split into seconds and minutes.
            int iMin = (dmsg.m_iStartTime % 10000);
            int iSec = iMin % 100;
            iMin = iMin / 100;
            int iTotalSec = iHour * 60 * 60 + iMin * 60 + iSec;
            iTotalSec = iTotalSec - dmsg.m_iDuration;
            while (iTotalSec < 0)
            {
                iTotalSec += 24 * 60 * 60;
                DateTime dtDate;
                if (DateTime.TryParseExact(dmsg.m_iStartDate.ToString(), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out dtDate))
                {
                    dtDate = dtDate.AddDays(-1);
                    dmsg.m_iStartDate = dtDate.Year * 10000 + dtDate.Month * 100 + dtDate.Day;
                }
            }
            iHour = iTotalSec / 3600;
            iMin = iTotalSec % 3600;
            int iTempMin = iMin / 60;
            iSec = iMin % 60;
            dmsg.m_iStartTime = iHour * 10000 + iTempMin * 100 + iSec;
        }

        /// <summary>
        /// Removes each filter in list order. A filter containing * becomes a case-insensitive
        /// regex in which * stands for one or more digits, e.g. T* removes T12. Its other
        /// characters keep their regex meaning, so an invalid pattern throws and the decoder
        /// reports status 4. Filters without * are removed literally and case-sensitively.
        /// </summary>
        private string RemoveFilterWord(string strItem, List<string> arrFilter)
        {
            string strResult = strItem;

            for (int i = 0; i < arrFilter.Count; i++)
            {
                if (arrFilter[i].Contains("*"))
                {
                    string strFilterRegex = arrFilter[i].Replace("*", "\\d+");

                    strResult = Regex.Replace(strResult, strFilterRegex, "", RegexOptions.IgnoreCase);
                }
                else
                {
                    strResult = strResult.Replace(arrFilter[i], "");
                }
            }

            return strResult;
        }

        /// <summary>
        /// True if any transfer string occurs anywhere in the message; an empty list gives false.
        /// </summary>
        private bool IsTransfer(string strRawMessage, List<string> arrTransfer)
        {
            for (int i = 0; i < arrTransfer.Count; i++)
            {
                if (strRawMessage.Contains(arrTransfer[i]))
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Same substring test as IsTransfer, using the internal-call strings.
        /// </summary>
        private bool IsInternal(string strRawMessage, List<string> arrInternal)
        {
            for (int i = 0; i < arrInternal.Count; i++)
            {
                if (strRawMessage.Contains(arrInternal[i]))
                    return true;
            }
            return false;
        }
        /// <summary>
        /// Same substring test as IsTransfer, using the not-answered strings.
        /// </summary>
        private bool IsNotAnswer(string strRawMessage, List<string> arrNotAnswer)
        {
            for (int i = 0; i < arrNotAnswer.Count; i++)
            {
                if (strRawMessage.Contains(arrNotAnswer[i]))
                    return true;
            }
            return false;
        }
        private bool IsAnswer(string strRawMessage)
        {
            if (strRawMessage.Contains("AN"))
                return true;
            return false;
        }
        private bool IsRC(string strRawMessage)
        {
            if (strRawMessage.Contains("RC"))
                return true;
            return false;
        }

        private bool IsD0(string strRawMessage)
        {
            if (strRawMessage.Contains("D0"))
                return true;
            return false;
        }

        /// <summary>
        /// Replaces every occurrence of each splitter with a space, in list order. An empty entry,
        /// as from a doubled comma, passes Contains and makes Replace throw, which the decoder
        /// turns into status 4.
        /// </summary>
        private string ReplaceFieldSeperatorWithSpace(string strRawMessage, List<string> arrFieldSeperator)
        {
            string strResult = strRawMessage;


            for (int i = 0; i < arrFieldSeperator.Count; i++)
            {
                if (strResult.Contains(arrFieldSeperator[i]))
                {
                    strResult = strResult.Replace(arrFieldSeperator[i], " ");
                }
            }

            return strResult;
        }

    }

}
