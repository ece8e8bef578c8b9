/*
 * Polls the database on a worker thread and turns the recordings of enabled channels into MP3,
 * writing each outcome back to its call row. The constructor only creates the thread; Start
 * launches ConvertCallInfo, which repeats passes while m_bContinue is true. Each pass reads the
 * pending calls and rewrites a stored path to a share path when the file server is another
 * machine. It then checks the channel setting, calls ConverFile and records the result through
 * UpdateCallInfo. Stereo recordings are decoded from A-law to 16-bit PCM in a temporary file
 * before encoding, while mono ones are encoded from a PCM file expected beside them.
 */
using System;
using System.Collections.Generic;
using System.Threading;

namespace NorlaTor
{
    class clsConvertor
    {
         #region members

        /// <summary>
        /// Database access shared by the loop for pending calls, channel settings, the file server
        /// name and result updates.
        /// </summary>
        public clsSql m_SqlMng;


        /// <summary>
        /// Created in the constructor and started only by Start; a Thread object can be started
        /// once, so a second Start call throws.
        /// </summary>
        Thread m_thConvert;

        /// <summary>
        /// Checked only at the top of each pass, so a pass that has begun works through its whole
        /// list.
        /// </summary>
        bool m_bContinue = true;

        #endregion members

        #region functions

        #region constructor
        /// <summary>
        /// constructor
        /// </summary>
        public clsConvertor(string strConnectionString)
        {
            m_SqlMng = new clsSql(strConnectionString);
            m_thConvert = new Thread(ConvertCallInfo);
        }


        /// <summary>
        /// start to run the program
        /// </summary>
        public void Start()
        {
            m_thConvert.Start();
        }

        #endregion constructor

        #region private functions


        /// <summary>
        /// Convert calls that need to be converted to mp3
        /// </summary>
        private void ConvertCallInfo()
        {
            while (m_bContinue)
            {
                // A failed query also yields an empty list, so that pass does nothing and the loop
                // queries again.
                List<clsCallInfo> inTaskCallList = m_SqlMng.GetCallInfo();

                for (int iIndex = 0; iIndex < inTaskCallList.Count; iIndex++)
                {
                    string strId        = inTaskCallList[iIndex].m_strId;
                    int    iChannelId   = inTaskCallList[iIndex].m_iChannelId;
                    string strPath      = inTaskCallList[iIndex].m_strPath;

                    //change the uc format path to unc format path 
                    string m_strServerName = m_SqlMng.GetFileServer();

                    // The server name is fetched again for every call and compared
                    // case-insensitively. If it equals this machine's name or contains LOCAL, the
                    // stored path is used as is. Otherwise the drive colon becomes a share sign,
                    // e.g. server REC1 and D:\Calls\a.wav give \\REC1\D$\Calls\a.wav.
                    if ((m_strServerName.ToUpper() == System.Environment.MachineName.ToUpper()) || (m_strServerName.ToUpper().Contains("LOCAL")))
                    {
                    }
                    else
                    {
                        strPath = "\\\\" + m_strServerName + "\\" + strPath.Replace(":", "$");
                    }

                    // Calls on channels whose setting is off are not converted, and their rows are
                    // not updated here.
                    if (m_SqlMng.GetMp3ConversionSetting(iChannelId))
                    {
                        // A converted call gets the MP3 save type. A failed call keeps its own, so
                        // its recording is still found, and is recorded with the error flag.
                        if (ConverFile(strPath))
                        {
                            m_SqlMng.UpdateCallInfo(strId, clsCallInfo.m_cIsMp3, clsCallInfo.m_cMp3SaveType);
                        }
                        else
                        {
                            m_SqlMng.UpdateCallInfo(strId, clsCallInfo.m_cError, null);
                        }
                    }
                }
            }
        }



        /// <summary>
        /// conver file
        /// </summary>
        /// <param name="strAlawPath">alaw file path</param>
        /// <returns>true if the file was converted</returns>
        private bool ConverFile(string strAlawPath)
        {
            //check if stereo
            bool bStereo = DataConversion.WaveConverter.IsStereo(strAlawPath);

            //get mp3 output file path
            String strMp3Path = strAlawPath.Remove(strAlawPath.Length - 3, 3) + "mp3";

            // The MP3 path swaps the last three characters for mp3, so a three-letter extension is
            // assumed: a.wav becomes a.mp3 in the same folder.
            if (bStereo)
            {
                // The intermediate PCM file is named from the input and placed in the same folder,
                // e.g. a.wav gives a_pcm.out.
                try
                {
                    //get the output file name to be pcm16
                    String strRaw16FilePath = System.IO.Path.GetDirectoryName(strAlawPath) + "\\" + System.IO.Path.GetFileNameWithoutExtension(strAlawPath) + "_pcm.out";

                    //try to convert from alaw to pcm16
                    DataConversion.TDataConversionDLLRetVal  eRetval1 = DataConversion.WaveConverter.ConvertAlawToPcm16(strAlawPath, strRaw16FilePath, 2);

                    // Only the generic failure code stops here; any other decoder result goes on
                    // to encoding.
                    if (eRetval1 == DataConversion.TDataConversionDLLRetVal.dllRetVal_Failed)
                    {
                        clsMain.g_LogMng.AddReportLog("Error in converting to Mp3 : error in conversion.", 1, 3);
                        return false;
                    }

                    // create mp3
                    DataConversion.TDataConversionDLLRetVal  eRetval2 = DataConversion.WaveConverter.ConvertPcm16ToMp3(strRaw16FilePath, strMp3Path, "", "", "", "", "");

                    // On success the intermediate PCM file and the original recording are deleted,
                    // leaving the MP3 as the only copy.
                    if (eRetval2 == DataConversion.TDataConversionDLLRetVal.dllRetVal_Success)
                    {
                        clsMain.g_LogMng.AddReportLog("Converted to Mp3 successfully.", 1, 3);
                        System.IO.File.Delete(strRaw16FilePath);
                        System.IO.File.Delete(strAlawPath);
                        return true;
                    }
                    else
                    {
                        clsMain.g_LogMng.AddReportLog("Error in converting to Mp3 : error in conversion.", 1, 3);
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddReportLog("ex in OnMp3Conversion, ex : " + ex.Message , 1, 3);
                    return false;
                }
            }
            else
            {
                //get pcm16 file
                String strRaw16FilePath = strAlawPath.Remove(strAlawPath.Length - 3, 3) + "out";

                // An exception from the encoder or a delete is logged and the call counts as
                // failed.
                try
                {
                // For mono input the PCM source is the input path with its last three characters
                // replaced by out, e.g. a.wav gives a.out.
                DataConversion.TDataConversionDLLRetVal eRetval = DataConversion.WaveConverter.ConvertPcm16ToMp3(strRaw16FilePath, strMp3Path, "", "", "", "", "");
                // Only success returns true; each listed error code and any unlisted value log
                // their own text and return false.
                switch (eRetval)
                {
                    case DataConversion.TDataConversionDLLRetVal.dllRetVal_Success:
                        System.IO.File.Delete(strRaw16FilePath);
                        System.IO.File.Delete(strAlawPath);
                        clsMain.g_LogMng.AddReportLog("Converted to Mp3 successfully.", 1, 3);
                        return true;
                    case DataConversion.TDataConversionDLLRetVal.dllRetVal_ErrInOpenInputFile:
                        clsMain.g_LogMng.AddReportLog("Error in converted to Mp3 : error in opening input file.", 1, 3);
                        return false;
                    case DataConversion.TDataConversionDLLRetVal.dllRetVal_ErrInOpenOutputFile:
                        clsMain.g_LogMng.AddReportLog("Error in converted to Mp3 : error in opening output file.", 1, 3);
                        return false;
                    case DataConversion.TDataConversionDLLRetVal.dllRetVal_ErrInNoConverter:
                        clsMain.g_LogMng.AddReportLog("Error in converted to Mp3 : no convertor found.", 1, 3);
                        return false;
                    case DataConversion.TDataConversionDLLRetVal.dllRetVal_Failed:
                        clsMain.g_LogMng.AddReportLog("Error in converted to Mp3 : error in conversion.", 1, 3);
                        return false;
                    case DataConversion.TDataConversionDLLRetVal.dllRetVal_InvalidArgs:
                        clsMain.g_LogMng.AddReportLog("Error in converted to Mp3 : invalid args.", 1, 3);
                        return false;
                    default:
                        clsMain.g_LogMng.AddReportLog("Error in converted to Mp3 : Unknown.", 1, 3);
                        return false;
                }
                }
                catch (Exception ex)
                {
                    clsMain.g_LogMng.AddReportLog("ex in OnMp3Conversion, ex : " + ex.Message, 1, 3);
                    return false;
                }
            }
        }

        #endregion private functions

        #endregion functions
    }
}
