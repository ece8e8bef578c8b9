using MSILog;
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;

namespace Telsa4OfflineProcess
{
    partial class clsProcess
    {
        public string m_strTableName;
        clsSqlManager m_SqlMng;
        Thread m_thProcess;

        #region External Functions
#if !STUB_DETECTION
        /// <summary>
        /// Object is marshalled as a VARIANT. The native function fills strDtmf, and the caller
        /// reads it with ToString. The entry name is the stdcall-decorated export, so the signature
        /// must keep the same argument size.
        /// </summary>
        [DllImport("DTMFDetection.dll", EntryPoint = "_FileDTMFDetectionV1@20", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true, CallingConvention = CallingConvention.StdCall)]
        public static extern int FileDTMFDetectionV1(Object strFilename, ref Object strDtmf);

        /// <summary>
        /// Marshalled the same way as the DTMF import. The FSK result is used directly as the
        /// caller ID.
        /// </summary>
        [DllImport("FSKDetection.dll", EntryPoint = "_FileFSKDetectionV1@20", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true, CallingConvention = CallingConvention.StdCall)]
        public static extern int FileFSKDetectionV1(Object strFilename, ref Object strFSK);
#endif

        #endregion

        public clsProcess(string strConnectionString, string strTableName)
        {
            m_SqlMng = new clsSqlManager(strConnectionString);

            m_strTableName = strTableName;

            // The worker starts inside the constructor, so the SQL manager and table name must be
            // set before this line.
            m_thProcess = new Thread(() => MainJob());
            m_thProcess.Start();
        }

        bool m_bContinu = true;
        public void StopJob()
        {
            m_bContinu = false;
        }

        void MainJob()
        {
            #region Connect to the Archive Computer

            string strComputer = m_SqlMng.GetArchiveServerName();
            string strUserName = m_SqlMng.GetArchiveServerUserName();
            string strPassword = m_SqlMng.GetArchiveServerPassword();
            // Processing does not start until the archive computer authenticates. This retries
            // every 5 seconds with no limit, and StopJob has no effect while it waits.
            while (!ConnectToTheComputer(strComputer, strUserName, strPassword, true))
            {
                Thread.Sleep(5000);
            }

            #endregion

            // The stop flag is checked only between batches, so a stop request waits for the
            // current batch to finish.
            while (m_bContinu)
            {
                try
                {
                    #region Process

                    List<clsCallInfo> listCI = new List<clsCallInfo>();
                    listCI = m_SqlMng.ReadCallInfo(m_strTableName);
                    if (listCI.Count > 0)
                    {
                        clsMain.m_LogMng.AddReportLog(m_strTableName + ": There are " + listCI.Count.ToString() + " rows in CallInfo to process", Log.m_iHighDetail, Log.m_iAllLayer);

                        for (int i = 0; i < listCI.Count; i++)
                        {
                            try
                            {
                                bool bSilence = false, bHasSilence = false;
                                int iNewDurationAfterDeletingSilence = 0;
                                string strOfflineNumbers = "", strOfflineCallerId = "", strMdc = "";
                                bool bMp3 = false, bIsProcessSuccessfull = true;

                                // A-law WAV is always processed. MP3 is processed only when AGC
                                // gain is above 1, and is otherwise just recorded as done.
                                if ((listCI[i].m_nSaveType == TFileType.wavAlaw_8000HZ_Mono) || (listCI[i].m_nSaveType == TFileType.wavAlaw_8000HZ_Sterio))
                                {
                                    clsMain.m_LogMng.AddReportLog(m_strTableName + ": The file is wav", Log.m_iHighDetail, Log.m_iAllLayer);
                                    bIsProcessSuccessfull = ProcessTelsaFile(listCI[i], ref bSilence,
                                        ref bHasSilence, ref iNewDurationAfterDeletingSilence,
                                        ref strOfflineNumbers, ref strOfflineCallerId, ref strMdc, ref bMp3);
                                }
                                else if (listCI[i].m_nSaveType == TFileType.mp3 && listCI[i].m_iAgcGain > 1)
                                {
                                    clsMain.m_LogMng.AddReportLog(m_strTableName + ": The file is wav", Log.m_iHighDetail, Log.m_iAllLayer);
                                    bIsProcessSuccessfull = ProcessTelsaFile(listCI[i], ref bSilence,
                                            ref bHasSilence, ref iNewDurationAfterDeletingSilence,
                                            ref strOfflineNumbers, ref strOfflineCallerId, ref strMdc, ref bMp3);
                                }
                                else if (listCI[i].m_nSaveType == TFileType.mp3)
                                {
                                    clsMain.m_LogMng.AddReportLog(m_strTableName + ": The file was mp3", Log.m_iHighDetail, Log.m_iAllLayer);
                                }

                                // A silent call is deleted and flagged instead of updated. Every
                                // other outcome, including a failure, writes the result row.
                                if (bSilence)
                                {
                                    DeleteFile(listCI[i].m_strPath);

                                    m_SqlMng.UpdateCallInfo_IsDelete(m_strTableName, listCI[i].m_strTF_Id);
                                }
                                else
                                {
                                    m_SqlMng.UpdateCallInfo(m_strTableName, listCI[i].m_strTF_Id, bIsProcessSuccessfull,
                                        strOfflineNumbers, strOfflineCallerId, strMdc, bMp3);
                                }
                            }
                            catch (Exception x)
                            {
                                clsMain.m_LogMng.AddExceptionLog(x.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                            }
                        }
                    }
                    else
                    {
                        clsMain.m_LogMng.AddReportLog(m_strTableName + ": CallInfo is empty to process", Log.m_iHighDetail, Log.m_iAllLayer);

                        // Waiting only when the table is empty keeps the loop from polling the
                        // database constantly. Busy batches follow each other with no delay.
                        Thread.Sleep(5000);
                    }

                    #endregion
                }
                catch (Exception ex)
                {
                    clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                }
            }
        }   //MainJob

        /// <summary>
        /// A missing file is logged and returns false without throwing. Callers use this to remove
        /// work files that may not exist.
        /// </summary>
        bool DeleteFile(string strFilePath)
        {
            try
            {
                if (File.Exists(strFilePath))
                {
                    File.Delete(strFilePath);
                    clsMain.m_LogMng.AddSuccessfullyLog("DeleteFile > " + strFilePath, Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else
                {
                    clsMain.m_LogMng.AddReportLog("File not exist to delete > " + strFilePath, Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog("DeleteFile > " + strFilePath + ". ex: " + ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //DeleteFile

        bool ProcessTelsaFile(clsCallInfo ci, ref bool bIsSilenc, ref bool bHasSilence, ref int iNewDurationAfterDeletingSilence,
            ref string strOfflineNumbers, ref string strOfflineCallerId, ref string strMdc, ref bool bMp3)
        {
            try
            {

                string strWavPath = ci.m_strPath;
                // string.Replace swaps every occurrence of the extension text in the path, not
                // only the suffix. The three paths differ from the source only in extension, so
                // all work files sit beside it with the same base name.
                string strMp3Path = strWavPath.Replace(Path.GetExtension(strWavPath), ".mp3");
                string strPcmPath = strWavPath.Replace(Path.GetExtension(strWavPath), ".wav");
                string strPcmOutPath = strWavPath.Replace(Path.GetExtension(strWavPath), ".out");
                if (File.Exists(ci.m_strPath) == false)
                {
                    clsMain.m_LogMng.AddReportLog("File is not existed > " + ci.m_strPath, Log.m_iHighDetail, Log.m_iAllLayer);
                    // Only the A-law WAV types look for an MP3 twin. If a missing WAV has an .mp3
                    // beside it, an earlier pass is taken to have finished converting, so bMp3 is
                    // reported true. Any leftover .out from that pass is removed, yet the method
                    // still returns false.
                    if ((ci.m_nSaveType == TFileType.wavAlaw_8000HZ_Mono) | (ci.m_nSaveType == TFileType.wavAlaw_8000HZ_Sterio))
                    {
                        if (File.Exists(strMp3Path))
                        {
                            clsMain.m_LogMng.AddReportLog("mp3 File is existed", Log.m_iHighDetail, Log.m_iAllLayer);

                            bMp3 = true;

                            clsMain.m_LogMng.AddReportLog("Check the 'out' File if is existed must be delete", Log.m_iHighDetail, Log.m_iAllLayer);
                            DeleteFile(strPcmOutPath);
                        }
                    }

                    return false;
                }
                else
                {
                    // An MP3 with gain 1 needs no work at all. Returning true here makes the
                    // caller record success without touching the file.
                    if ((bMp3 || ci.m_nSaveType == TFileType.mp3) && ci.m_iAgcGain == 1)
                    {
                        return true;
                    }
                    else
                    {
                        // The Telsa header is read from the original file before any conversion,
                        // because every later step writes new files without it. It is then written
                        // back onto each file that replaces the original.
                        string strTelsaHeader = "";
                        // The header layout picks both the reader and the writer. The same b64Bit
                        // flag must be used for every write below, or a file gets the wrong
                        // layout.
                        bool b64Bit = LanriLio.CGeneral.IsTHW64BitHeader(ci.m_strPath);
                        if (b64Bit)
                            ReadTelsaHeader64(ci.m_strPath, ref strTelsaHeader);
                        else
                            ReadTelsaHeader32(ci.m_strPath, ref strTelsaHeader);

                        bool bSterio = false;
                        clsMain.m_LogMng.AddReportLog("FileType : " + ci.m_nSaveType.ToString(), Log.m_iHighDetail, Log.m_iAllLayer);
                        if (ci.m_nSaveType == TFileType.wavAlaw_8000HZ_Sterio)
                        {
                            bSterio = true;
                        }

                        // MP3 with AGC is first decoded back to A-law at strPcmPath and given the
                        // header again. The MP3 is then deleted, so from here on the WAV is the
                        // only copy. A second MP3 is produced later only if mp3 output is enabled
                        // and fax detection is off.
                        if ((bMp3 || ci.m_nSaveType == TFileType.mp3) && ci.m_iAgcGain > 1)
                        {
                            clsMain.m_LogMng.AddReportLog("The file is mp3 but AGC is acivated  and file must convert to pcm", Log.m_iHighDetail, Log.m_iAllLayer);
                            if (!ConvertMp3ToAlaw(strMp3Path, ref strPcmPath, bSterio))
                            {
                                return false;
                            }
                            else if (b64Bit)
                                WriteTelsaHeader64(strPcmPath, strTelsaHeader);
                            else
                                WriteTelsaHeader32(strPcmPath, strTelsaHeader);

                            DeleteFile(strMp3Path);
                        }

                        // For stereo input the .out file is a mono mix. Silence, DTMF and FSK
                        // detection all work on this single channel.
                        if (!ConvertAlawToPcm16(strPcmPath, ref strPcmOutPath, bSterio))
                        {
                            return false;
                        }
                        else
                        {
                            if (!SilenceDetection(strPcmOutPath, ref bIsSilenc, ref bHasSilence, ref iNewDurationAfterDeletingSilence))
                            {
                                DeleteFile(strPcmOutPath);
                                return false;
                            }
                            else if (bIsSilenc)
                            {
                                DeleteFile(strPcmOutPath);
                            }
                            else
                            {
                                Object strDtmf = "";
                                if (!DtmfDetection(strPcmOutPath, ref strDtmf))
                                {
                                    DeleteFile(strPcmOutPath);
                                    return false;
                                }
                                else
                                {
                                    // Both outputs are reset here because ProcessDtmf appends to
                                    // them with += in its caller-ID branch.
                                    strOfflineNumbers = "";
                                    strOfflineCallerId = "";
                                    ProcessDtmf(strDtmf.ToString(), ref strOfflineNumbers, ref strOfflineCallerId);

                                    // FSK caller ID is tried only when the DTMF string gave no
                                    // caller ID. An FSK failure fails the whole file even though
                                    // DTMF succeeded.
                                    if (strOfflineCallerId.Length == 0)
                                    {
                                        Object strFsk = "";
                                        if (!FskDetection(strPcmOutPath, ref strFsk))
                                        {
                                            DeleteFile(strPcmOutPath);
                                            return false;
                                        }
                                        else
                                        {
                                            strOfflineCallerId = strFsk.ToString();
                                        }
                                    }
                                }

                                if (!ci.m_bHasMdcDetectionSetting)
                                {
                                    clsMain.m_LogMng.AddReportLog("No Mdc setting", Log.m_iHighDetail, Log.m_iAllLayer);
                                }
                                else if (!MdcDetection(strPcmOutPath, ref strMdc))
                                {
                                    DeleteFile(strPcmOutPath);
                                    return false;
                                }

                                // AGC reads the A-law file and the PCM .out and writes its result
                                // back to strPcmPath. That rewrite drops the Telsa header, so it
                                // is written again right after.
                                if (ci.m_iAgcGain > 1)
                                {
                                    if (!AgcProcessing(strPcmPath, strPcmOutPath, ci.m_iAgcGain, bSterio))
                                    {
                                        return false;
                                    }
                                    else
                                    {
                                        if (b64Bit)
                                            WriteTelsaHeader64(strPcmPath, strTelsaHeader);
                                        else
                                            WriteTelsaHeader32(strPcmPath, strTelsaHeader);
                                    }
                                }

                                // Fax-detection channels always stay WAV, whatever the mp3
                                // setting.
                                if (ci.m_bMp3OutputSetting && !ci.m_bHasFaxDetectionSetting)
                                {
                                    string strCommentTag = strMakeCommentTag(ci);
                                    string strArtistTag = strMakeArtistTag(ci);

                                    if (!ConvertToMp3(strPcmPath, strPcmOutPath, ref strMp3Path, strArtistTag, strCommentTag, bSterio))
                                    {
                                        DeleteFile(strPcmOutPath);
                                        return false;
                                    }
                                    else
                                    {
                                        bool bIsTelsaHeaderWrited = false;
                                        if(b64Bit)
                                            bIsTelsaHeaderWrited = WriteTelsaHeader64(strMp3Path, strTelsaHeader);
                                        else
                                            bIsTelsaHeaderWrited = WriteTelsaHeader32(strMp3Path, strTelsaHeader);

                                        // The WAV and .out are deleted only once the header is on
                                        // the MP3. If that write fails, both sources stay and bMp3
                                        // stays false, so the file can be handled again.
                                        if (bIsTelsaHeaderWrited)
                                        {
                                            bMp3 = true;
                                            DeleteFile(strPcmOutPath);
                                            DeleteFile(strPcmPath);
                                        }
                                    }
                                }
                                else
                                {
                                    DeleteFile(strPcmOutPath);
                                    if (!ci.m_bMp3OutputSetting)
                                        clsMain.m_LogMng.AddReportLog("No mp3 setting", Log.m_iHighDetail, Log.m_iAllLayer);
                                    if (ci.m_bHasFaxDetectionSetting)
                                        clsMain.m_LogMng.AddReportLog("This channel has fax detection so it must be remain wav(no mp3)", Log.m_iHighDetail, Log.m_iAllLayer);
                                }
                            }
                        }
                    }

                    // Also reached for a silent file and for a call kept as WAV. In both cases
                    // true means only that no step failed.
                    return true;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog("ProcessTelsaFile > " + ci.m_strPath + ". ex: " + ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //ProcessTelsaFile

        bool ConvertMp3ToAlaw(string strMp3, ref string strAlaw, bool bSterio)
        {
            try
            {
                // The output always has a .wav extension beside the MP3, which is the A-law path
                // the rest of the pipeline expects.
                strAlaw = Path.GetDirectoryName(strMp3) + "\\" + Path.GetFileNameWithoutExtension(strMp3) + ".wav";

                DataConversion.TDataConversionDLLRetVal iResult = DataConversion.WaveConverter.ConvertMp3ToAlaw(strMp3, strAlaw, bSterio ? 2 : 1);
                if ((int)iResult == 0)
                {
                    clsMain.m_LogMng.AddSuccessfullyLog("Convert to Pcm16", Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else if ((int)iResult == 4)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_CONVERSION", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 1)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_OPENING_INPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 2)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_OPENING_OUTPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 5)
                {
                    clsMain.m_LogMng.AddErrorLog("INVALID_ARG", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 3)
                {
                    clsMain.m_LogMng.AddErrorLog("NO_CONVERTOR_FOUND", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }

                clsMain.m_LogMng.AddErrorLog("Convert to Pcm16", Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //ConvertMp3ToAlaw

        bool ConvertAlawToPcm16(string strWav, ref string strPcm,bool bSterio)
        {
            try
            {
                // The output is always the .out file beside the input. The caller deletes it on
                // every failure path after detection starts.
                strPcm = Path.GetDirectoryName(strWav) + "\\" + Path.GetFileNameWithoutExtension(strWav) + ".out";

                DataConversion.TDataConversionDLLRetVal iResult;
                
                if (!bSterio)
                {
                    iResult = DataConversion.WaveConverter.ConvertAlawToPcm16(strWav, strPcm, 1);
                    
                }
                else
                {
                    clsMain.m_LogMng.AddReportLog("The file is sterio, Convert to mono", Log.m_iHighDetail, Log.m_iAllLayer);
                    iResult =  DataConversion.WaveConverter.StereoToMono(strWav, strPcm);
                }

                // Result codes: 0 success, 1 input open, 2 output open, 3 no converter, 4
                // conversion error, 5 invalid argument. Any other value is also a failure.
                if ((int)iResult == 0)
                {
                    clsMain.m_LogMng.AddSuccessfullyLog("Convert to Pcm16", Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else if ((int)iResult == 4)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_CONVERSION", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 1)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_OPENING_INPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 2)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_OPENING_OUTPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 5)
                {
                    clsMain.m_LogMng.AddErrorLog("INVALID_ARG", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 3)
                {
                    clsMain.m_LogMng.AddErrorLog("NO_CONVERTOR_FOUND", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }

                clsMain.m_LogMng.AddErrorLog("Convert to Pcm16", Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //ConvertAlawToPcm16

        bool DtmfDetection(string strPcmPath, ref Object strDtmf)
        {
            try
            {
                int iResult = FileDTMFDetectionV1(strPcmPath, ref strDtmf);
                

                if (iResult == 0)
                {
                    clsMain.m_LogMng.AddSuccessfullyLog("DtmfDetection, Dtmf : " + (strDtmf.ToString().Length == 0 ? "-" : strDtmf.ToString()), Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else
                {
                    clsMain.m_LogMng.AddErrorLog("DtmfDetection", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //DtmfDetection

        void ProcessDtmf(string strDtmf, ref string strCallNumber, ref string strCid)
        {
            try
            {
                #region Process the requered dtmf and remove useless chars
                // Markers are matched in lower case. Here 't' or 'p' separates the dialled number
                // from digits keyed after it. For example "123t45p6" gives "123 DTMF : 456", while
                // a leading marker, as in "t123", gives just "123".
                strDtmf = strDtmf.ToLower();
                if (strDtmf.Contains("t")|| strDtmf.Contains("p"))
                {
                    if (strDtmf.StartsWith("t")|| strDtmf.StartsWith("p"))
                        strCallNumber = strDtmf.Replace("t", "").Replace("p", "");
                    else
                    {
                        //Call Number : 545455454545 DTMF : 545454545
                        if (strDtmf.Contains("t"))
                        {
                            
                            int index=strDtmf.IndexOf("t");
                            
                            strCallNumber = strDtmf.Substring(0, index) + " DTMF : " + strDtmf.Substring(index, strDtmf.Length - index).Replace("t", "").Replace("p", "");
                        }
                        else if (strDtmf.Contains("p"))
                        {
                            int index = strDtmf.IndexOf("p");

                            strCallNumber = strDtmf.Substring(0, index) + " DTMF : " + strDtmf.Substring(index, strDtmf.Length - index).Replace("t", "").Replace("p", "");
                        }
                        else
                        {
                            strCallNumber = strDtmf;
                        }
                    }

                    // Single quotes are doubled so the number can sit inside a SQL string literal.
                    // The caller-ID branch below does not do this.
                    strCallNumber = strCallNumber.Replace("'", "''");
                }
                else if (strDtmf.StartsWith("d") && strDtmf.Contains("c"))
                {
                    string strCurrent = "Start";
                    for (int j = 0; j < strDtmf.Length; j++)
                    {
                        switch (strCurrent)
                        {
                            #region Start
                            case "Start":
                                strCurrent = "CID";
                                break;
                            #endregion
                            #region CID
                            case "CID":
                                if ((strDtmf[j] == 'c') || (strDtmf[j] == 'C'))
                                {
                                    strCurrent = "Number";
                                }
                                else
                                {
                                    strCid += strDtmf[j].ToString();
                                }
                                break;
                            #endregion
                            #region Number
                            case "Number":
                                strCallNumber += strDtmf[j].ToString();
                                break;
                                #endregion
                        }
                    }
                }
                else
                    strCallNumber = strDtmf;
                #endregion
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
            }
        }   //ProcessDtmf

        bool FskDetection(string strPcmPath, ref Object strFsk)
        {
            try
            {
                int iResult = FileFSKDetectionV1(strPcmPath, ref strFsk);
                if (iResult == 0)
                {
                    clsMain.m_LogMng.AddSuccessfullyLog("FskDetection, Fsk : " + (strFsk.ToString().Length == 0 ? "-" : strFsk.ToString()), Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else
                {
                    clsMain.m_LogMng.AddErrorLog("FskDetection", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //FskDetection

        bool SilenceDetection(string strPcmPath, ref bool bIsSilence, ref bool bHasSilence, ref int iNewDuration)
        {
            try
            {
                clsSilenceDetection cSD = new clsSilenceDetection();
                int iResult = cSD.DetectSilenceInFile(strPcmPath, ref bHasSilence, ref iNewDuration);
                // Result codes: 0 means analysed, with bHasSilence telling whether only part is
                // silent; 1 means missing file; 100 means the whole file is silent. Any other code
                // is a failure and leaves bIsSilence unchanged.
                if (iResult == 0)
                {
                    if (bHasSilence)
                    {
                        clsMain.m_LogMng.AddReportLog("Some part of File is Silence", Log.m_iHighDetail, Log.m_iAllLayer);
                    }
                    else
                    {
                        clsMain.m_LogMng.AddReportLog("No Silence", Log.m_iHighDetail, Log.m_iAllLayer);
                    }

                    return true;
                }
                else if (iResult == 1)
                {
                    clsMain.m_LogMng.AddErrorLog("File Not Exist", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if (iResult == 100)
                {
                    bIsSilence = true;
                    clsMain.m_LogMng.AddReportLog("The File is Silence", Log.m_iHighDetail, Log.m_iAllLayer);

                    return true;
                }

                return false;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //SilenceDetection

        bool MdcDetection(string strPcmPath, ref string strMdc)
        {
            try
            {
                PelvoLia.MdcDetectionWrapper mdcWrapper = new PelvoLia.MdcDetectionWrapper(m_SqlMng.m_strConnectionString);
                int iResult = mdcWrapper.GetMdc(strPcmPath, out strMdc);
                if (iResult == 0)
                {
                    // "0x" prefixes and '#' characters are removed from the MDC text before it is
                    // logged or stored.
                    strMdc = strMdc.Replace("0x", "");
                    strMdc = strMdc.Replace("#", "");

                    clsMain.m_LogMng.AddSuccessfullyLog("MdcDetection, Mdc : " + (strMdc.Length == 0 ? "-" : strMdc), Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else
                {
                    clsMain.m_LogMng.AddExceptionLog(mdcWrapper.ErrorMessage, Log.m_iHighDetail, Log.m_iAllLayer);
                    // Result 2 is logged as an error but still counts as success, so strMdc may be
                    // empty.
                    if (iResult == 2)
                        return true;
                    else
                        return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //MdcDetection

        bool AgcProcessing(string strAlawPath, string strPcmPath, int iAgcGain, bool bSterio)
        {
            try
            {
                if (CAgcConvertor.ConvertToAgc(strAlawPath, strPcmPath, iAgcGain, bSterio ? 2 : 1))
                {
                    clsMain.m_LogMng.AddSuccessfullyLog("Agc processing is Done.", Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else
                {
                    clsMain.m_LogMng.AddErrorLog("Error in AGC processing", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //AgcProcessing

        bool ConvertToMp3(string strAlawPath, string strPcmPath, ref string strMp3Path,
            string strArtistTag, string strCommentTag, bool bSterio)
        {
            try
            {
                strMp3Path = Path.GetDirectoryName(strPcmPath) + "\\" + Path.GetFileNameWithoutExtension(strPcmPath) + ".mp3";
                DataConversion.TDataConversionDLLRetVal iResult = (DataConversion.TDataConversionDLLRetVal)0;

                // For stereo, the mono .out made for detection is deleted and rebuilt as 2-channel
                // PCM from the A-law file, so the MP3 keeps both channels. Mono reuses the .out
                // (possibly AGC-processed) as it is.
                if (bSterio)
                {
                    DeleteFile(strPcmPath);
                    iResult = DataConversion.WaveConverter.ConvertAlawToPcm16(strAlawPath, strPcmPath, 2);
                    if ((int)iResult == 0)
                    {
                        clsMain.m_LogMng.AddSuccessfullyLog("Convert to Pcm (Sterio)", Log.m_iHighDetail, Log.m_iAllLayer);
                    }
                    else if ((int)iResult == 4)
                    {
                        clsMain.m_LogMng.AddErrorLog("Convert to Pcm (Sterio) ERROR_IN_CONVERSION", Log.m_iHighDetail, Log.m_iAllLayer);
                        return false;
                    }
                    else if ((int)iResult == 1)
                    {
                        clsMain.m_LogMng.AddErrorLog("Convert to Pcm (Sterio) ERROR_IN_OPENING_INPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                        return false;
                    }
                    else if ((int)iResult == 2)
                    {
                        clsMain.m_LogMng.AddErrorLog("Convert to Pcm (Sterio) ERROR_IN_OPENING_OUTPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                        return false;
                    }
                    else if ((int)iResult == 5)
                    {
                        clsMain.m_LogMng.AddErrorLog("Convert to Pcm (Sterio) INVALID_ARG", Log.m_iHighDetail, Log.m_iAllLayer);
                        return false;
                    }
                    else if ((int)iResult == 3)
                    {
                        clsMain.m_LogMng.AddErrorLog("Convert to Pcm (Sterio) NO_CONVERTOR_FOUND", Log.m_iHighDetail, Log.m_iAllLayer);
                        return false;
                    }
                    else
                    {
                        clsMain.m_LogMng.AddErrorLog("Convert to Pcm (Sterio)", Log.m_iHighDetail, Log.m_iAllLayer);
                        return false;
                    }
                }

                // The empty strings are the tag fields left unset. Only the artist and comment
                // tags are filled.
                iResult = DataConversion.WaveConverter.ConvertPcm16ToMp3(strPcmPath, strMp3Path, "", strArtistTag, "", strCommentTag, "");
                if ((int)iResult == 0)
                {
                    clsMain.m_LogMng.AddSuccessfullyLog("Convert to mp3", Log.m_iHighDetail, Log.m_iAllLayer);
                    return true;
                }
                else if ((int)iResult == 4)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_CONVERSION", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 1)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_OPENING_INPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 2)
                {
                    clsMain.m_LogMng.AddErrorLog("ERROR_IN_OPENING_OUTPUT_FILE", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 5)
                {
                    clsMain.m_LogMng.AddErrorLog("INVALID_ARG", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }
                else if ((int)iResult == 3)
                {
                    clsMain.m_LogMng.AddErrorLog("NO_CONVERTOR_FOUND", Log.m_iHighDetail, Log.m_iAllLayer);
                    return false;
                }

                clsMain.m_LogMng.AddErrorLog("Convert to mp3", Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //ConvertToMp3

        /// <summary>
        /// Each present field adds a "-Label : value" part. For example, type "In" and number "55"
        /// give "-Type : In-Num : 55".
        /// </summary>
        string strMakeCommentTag(clsCallInfo ci)
        {
            string strCommentTag = "";
            try
            {
                if (ci.m_strCallType.Length > 0)
                    strCommentTag += "-Type : " + ci.m_strCallType;

                if (ci.m_strCallerId.Length > 0)
                    strCommentTag += "-CID : " + ci.m_strCallerId;

                if (ci.m_strCallNumbers.Length > 0)
                    strCommentTag += "-Num : " + ci.m_strCallNumbers;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
            }

            return strCommentTag;
        }   //strMakeCommentTag

        string strMakeArtistTag(clsCallInfo ci)
        {
            string strArtistTag = "";

            try
            {
                if (ci.m_strStartSaveDate.Length > 0)
                {
                    // An 8-character date is split as year, month and day, so "12345678" becomes
                    // "1234\56\78". Any other length is used as it is.
                    if(ci.m_strStartSaveDate.Length==8)
                    {
                        string strYear = ci.m_strStartSaveDate.Substring(0, 4);
                        string strMonth = ci.m_strStartSaveDate.Substring(4, 2);
                        string strDay = ci.m_strStartSaveDate.Substring(6, 2);
                        strArtistTag += "-Date : " + strYear + @"\" + strMonth + @"\" + strDay;
                    }
                    else
                    {
                        strArtistTag += "-Date : " + ci.m_strStartSaveDate;
                    }
                }

                if (ci.m_strStartSaveTime.Length > 0)
                {
                    // A 6-character time becomes "12:34:56" from "123456". Any other length is
                    // used as it is.
                    if (ci.m_strStartSaveTime.Length == 6)
                    {
                        string strHour = ci.m_strStartSaveTime.Substring(0, 2);
                        string strMin = ci.m_strStartSaveTime.Substring(2, 2);
                        string strSec = ci.m_strStartSaveTime.Substring(4, 2);
                        strArtistTag += "-Time : " + strHour + ":" + strMin + ":" + strSec;
                    }
                    else
                    {
                        strArtistTag += "-Time : " + ci.m_strStartSaveTime;
                    }
                }

                if (ci.m_strDuration.Length > 0)
                    strArtistTag += "-Duration : " + ci.m_strDuration + " s";
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
            }

            return strArtistTag;
        }   //strMakeArtistTag


        void ReadTelsaHeader64(string strFilePath, ref string strTelsaHeader)
        {
            try
            {
                List<string> lstHeader = LanriLio.CGeneral.GetTHW64BitHeader(strFilePath);

                // The lines are joined by newlines, followed by the line count and the "Telsa64"
                // marker. For example, lines a, b and c give "a\nb\nc\n3\nTelsa64".
                for (int i = 0; i < lstHeader.Count; i++)
                {
                    if (strTelsaHeader.Length > 0)
                        strTelsaHeader += Environment.NewLine;
                    strTelsaHeader += lstHeader[i];
                }

                strTelsaHeader += Environment.NewLine;
                strTelsaHeader += lstHeader.Count.ToString();
                strTelsaHeader += Environment.NewLine;
                strTelsaHeader += "Telsa64";
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
            }
        }   //ReadTelsaHeader64

        bool ReadTelsaHeader32(string strFilePath, ref string strHeader)
        {
            try
            {
                StreamReader sr = new StreamReader(strFilePath);
                if (sr.EndOfStream)
                {
                    clsMain.m_LogMng.AddErrorLog("Wav file has 0 bytes as TelsaHeader", Log.m_iHighDetail, Log.m_iAllLayer);
                    sr.Close();
                    return false;
                }

                string strFirstLine = sr.ReadLine();
                int iFirstLineCounter = 1;
                // STARTSAVE must appear within the first 10 lines, or the file is taken to have no
                // 32-bit header. A null line, meaning end of file, also stops the search.
                while (!strFirstLine.Contains("STARTSAVE"))
                {
                    strFirstLine = sr.ReadLine();

                    iFirstLineCounter++;
                    if (iFirstLineCounter == 10 || strFirstLine == null)
                    {
                        sr.Close();
                        return false;
                    }
                }

                int j = 0;
                // Exactly 15 lines, starting with the STARTSAVE line, are kept, each ending in a
                // newline. At end of file ReadLine returns null, which appends as an empty line.
                while (j < 15)
                {
                    try
                    {
                        strHeader += strFirstLine + Environment.NewLine;
                        strFirstLine = sr.ReadLine();
                    }
                    catch (Exception ex)
                    {
                        clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                        sr.Close();
                        return false;
                    }

                    j++;
                }

                sr.Close();

                return true;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //ReadTelsaHeader32

        bool WriteTelsaHeader32(string strFilePath, string strTelsaHeader)
        {
            try
            {
                // An empty header, such as after a failed read, writes nothing and returns false.
                // Only the MP3 step checks this result.
                if (strTelsaHeader.Length > 0)
                {
                    // ASCII encoding turns any non-ASCII header character into '?'.
                    byte[] bArr = Encoding.ASCII.GetBytes(Environment.NewLine + strTelsaHeader);
                    FileStream fs = File.OpenWrite(strFilePath);
                    // The 32-bit header overwrites the file starting at byte 58 from the start,
                    // preceded by a newline. The file is opened without truncation, so bytes past
                    // the header's end stay as they were.
                    fs.Seek(58, SeekOrigin.Begin);
                    fs.Write(bArr, 0, bArr.Length);
                    fs.Close();

                    return true;
                }

                return false;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //WriteTelsaHeader32

        bool WriteTelsaHeader64(string strFilePath, string strTelsaHeader)
        {
            try
            {
                if (strTelsaHeader.Length > 0)
                {
                    byte[] bArr = Encoding.ASCII.GetBytes(Environment.NewLine + strTelsaHeader);
                    FileStream fs = File.OpenWrite(strFilePath);
                    // The write position is 58 bytes past the current end of the file. Writing
                    // there lengthens the file, and the header with its leading newline follows
                    // the gap.
                    fs.Seek(58, SeekOrigin.End);
                    fs.Write(bArr, 0, bArr.Length);
                    fs.Close();

                    return true;
                }

                return false;
            }
            catch (Exception ex)
            {
                clsMain.m_LogMng.AddExceptionLog(ex.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }   //WriteTelsaHeader64

        string GetTarget()
        {
            string fullPath = "";

            try
            {
                System.Reflection.Assembly asm = System.Reflection.Assembly.GetExecutingAssembly();
                fullPath = System.IO.Path.GetDirectoryName(asm.Location);
                if (fullPath.Length > 0)
                {
                    // A trailing backslash is added so a file name can be appended directly. An
                    // empty result stays empty.
                    if (fullPath.EndsWith("\\") == false)
                    {
                        fullPath = fullPath + "\\";
                    }
                }
            }
            catch (Exception x)
            {
                clsMain.m_LogMng.AddExceptionLog(x.Message, Log.m_iHighDetail, Log.m_iAllLayer);
            }

            return fullPath;
        }   //GetTarget

        private bool ConnectToTheComputer(string strComputerName, string strUserName, string strPassword, bool bIPTest)
        {
            try
            {

                // The password is left out of the log on purpose.
                clsMain.m_LogMng.AddReportLog("ComputerName : " + strComputerName +
                    ", Username     : " + strUserName, Log.m_iHighDetail, Log.m_iAllLayer);

                bool bResult = MSIAuthentication.clsAuthentication.IsAuthenticated(strComputerName, strUserName, strPassword, bIPTest, false);
                if (!bResult)
                {
                    clsMain.m_LogMng.AddErrorLog("connect to the computer " + strComputerName, Log.m_iHighDetail, Log.m_iAllLayer);

                }
                return bResult;
            }
            catch (Exception x)
            {
                clsMain.m_LogMng.AddExceptionLog("connect to the computer " + strComputerName + ". ex: " + x.Message, Log.m_iHighDetail, Log.m_iAllLayer);
                return false;
            }
        }

     }
}
