/*
 * Finds runs of silent whole seconds at the start and end of a raw 16-bit PCM file (16000 bytes
 * per second) and, if some but not all of it is silent, rewrites the file without them.
 * DetectSilenceInFile reads one second at a time through ReadASec. That second is cut into windows
 * of m_nWinSize samples by ReadFile_Window, and each window is reduced to one mean amplitude.
 * IsSilence then judges the second by the spread and mean of those window values. The count of
 * silent seconds found scanning forward and then backward goes to DeleteSilenceSec, which trims
 * the window list from ReadAllFile and writes it back. Every step divides by m_nWinSize, so
 * SetWinSize must be called, if at all, before detection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;

namespace Telsa4OfflineProcess 
{
    class clsSilenceDetection
    {
        /// <summary>
        /// ReadASec and DeleteSilenceSec both assume 8000 / m_nWinSize windows per second, for
        /// example 5 with the default.
        /// </summary>
        private int m_nWinSize = 1600; //1600 Sample => 0.2 sec;

        /// <summary>
        /// No check is made here; a zero size makes the window-count division in ReadASec throw.
        /// </summary>
        public void SetWinSize(int nWinSize)
        {
            m_nWinSize = nWinSize;
        }

        public int DetectSilenceInFile(string strPcm, ref bool bHasSilenceas, ref int nNewDuration)
        {
            if (File.Exists(strPcm) == false)
                return 1; //File Not Found

            FileInfo fileInf = new FileInfo(strPcm);
            FileStream stream = fileInf.OpenRead();
            long nFileSize = stream.Length;
            stream.Close();
                        
            // Integer division by 16 bytes per millisecond gives the length in milliseconds, for
            // example 50000 bytes gives 3125.
            decimal dCntSec = Math.Floor(Convert.ToDecimal(nFileSize / 16));
            // Decimal division then Floor gives whole seconds: 3125 ms becomes 3. A trailing
            // partial second is never scanned.
            decimal dFileDurationInSec = Math.Floor(Convert.ToDecimal(dCntSec / 1000));

            long nWinCnt = (nFileSize / 2) / m_nWinSize;
            // Stays true only if every whole second is silent, or if the file is shorter than one
            // second and the loop never runs.
            bool bAllIsSilence = true;
            bHasSilenceas = false;

            int nCntBSec = 0;
            int nCntESec = 0;

            List<List<int>> secondIntList = new List<List<int>>();
            List<int> avgIntList = new List<int>();

            int nSec = 0;
            // Counts leading silent seconds and stops at the first second that is not silent.
            while (nSec < dFileDurationInSec)
            { 
                secondIntList.Clear();
                avgIntList.Clear();
                secondIntList = ReadASec(nSec, strPcm);
                avgIntList = CalculateAvgOfAll(secondIntList);
                if (IsSilence(avgIntList))
                {
                    nCntBSec++;
                    bHasSilenceas = true;
                }
                else
                {
                    bAllIsSilence = false;
                    break;
                }                                
                nSec++;
            }
            if (bAllIsSilence == false)
            {
                // Scans back from the last whole second down to second 1. Because a non-silent
                // second exists, it stops before reaching the leading silent run, so the two
                // counts never overlap.
                nSec = Convert.ToInt32(dFileDurationInSec - 1);
                while (nSec > 0)
                {
                    secondIntList.Clear();
                    avgIntList.Clear();
                    secondIntList = ReadASec(nSec, strPcm);
                    avgIntList = CalculateAvgOfAll(secondIntList);
                    if (IsSilence(avgIntList))
                    {
                        nCntESec++;
                        bHasSilenceas = true;
                    }
                    else
                    {
                        break;
                    }
                    nSec--;
                }
            }

            if (bAllIsSilence)
            {

                // The file is left unchanged and nNewDuration is not assigned.
                return 100; //Silence
            }
            else
            {
                if (bHasSilenceas)
                {
                    // Read All File in Int32 
                    List<List<int>> allFileIntList = new List<List<int>>();
                    allFileIntList = ReadAllFile(strPcm);

                    //Delete Slince
                    DeleteSilenceSec(strPcm, allFileIntList, nCntBSec, nCntESec);
                    // For example, 10 whole seconds with 2 leading and 3 trailing silent seconds
                    // gives 5.
                    nNewDuration = Convert.ToInt32(dFileDurationInSec) - (nCntESec + nCntBSec);
                }

                // Zero is returned whether or not trimming happened; bHasSilenceas tells the
                // caller which.
                return 0; //Success
            }
        }

        //----------------------------------------------------------------

        private List<List<int>> ReadASec(int nSec, string strPcm)
        {
            //Read A Sec

            List<List<int>> secondIntList = new List<List<int>>();

            try
            {
                FileInfo fileInf = new FileInfo(strPcm);
                FileStream stream = fileInf.OpenRead();

                // If the read returns fewer bytes near the end of the file, the rest of the buffer
                // stays zero.
                byte[] Arr_Byte = new byte[16000]; //1Sec = 16 x 1000 ms
                                
                stream.Seek(nSec * 16000, SeekOrigin.Begin);
                int nReadedBytes = stream.Read(Arr_Byte, 0, 16000);
                stream.Close();

                // Windows per second is 16000 / (1600 × 2) = 5 with the default size. Samples left
                // over when the size doesn't divide 8000 are not analysed.
                decimal Window = Math.Floor(Convert.ToDecimal(16000 / (m_nWinSize * 2)));


                decimal dCntSec = Math.Floor(Convert.ToDecimal(16000 / 16)); //1 Sec = 1000 ms
                List<int> ListOfInt32Values = new List<int>();
                for (int nWindow = 0; nWindow < Window; nWindow++)
                {
                    ListOfInt32Values = ReadFile_Window(Arr_Byte, nWindow);
                    secondIntList.Add(ListOfInt32Values);

                }
            }
            catch (Exception ex)
            {
            }

            // If an exception occurs, the windows gathered so far are returned, possibly none.
            // IsSilence treats an empty list as not silent.
            return secondIntList;
        }

        //------------------------------------

        private List<int> ReadFile_Window(byte[] ByteArray, int nWindow)
        {
            List<int> ListOfInt32Values = new List<int>();
            try
            {
                byte[] Int16Bytes = new byte[2];
                // Window n covers bytes n·2·size up to (n+1)·2·size, for example bytes 3200 to
                // 6399 for window 1 at size 1600. Each pair of bytes is decoded as a short in the
                // machine's byte order.
                for (int Index = nWindow * (m_nWinSize * 2); Index < nWindow * (m_nWinSize * 2) + (m_nWinSize * 2); Index += 2)
                {
                    Int16Bytes[0] = ByteArray[Index];
                    Int16Bytes[1] = ByteArray[Index + 1];
                    ListOfInt32Values.Add(BitConverter.ToInt16(Int16Bytes, 0));
                }

            }
            catch (Exception ex)
            {
            }

            // An index past the array end is caught, and the samples read before it are returned.
            return ListOfInt32Values;
        }

        //------------------------
        
        private List<int> CalculateAvgOfAll(List<List<int>> IntArrayList)
        {
            List<int> AvgArrayLst = new List<int>();
            for (int i = 0; i < IntArrayList.Count; i ++)
            {
                // Produces one mean amplitude per window, in window order.
                int Avg = CalculateAvgInEachWin(IntArrayList[i]);
                AvgArrayLst.Add(Avg);
            }

            return AvgArrayLst;
        }

        //-----------

        private int CalculateAvgInEachWin(List<int> WinArrayList)
        {
            int cntSumWin = 0;
            int Divisor = 0;
            // Only every tenth sample is used: 160 of 1600 samples. The list must not be empty, or
            // cntSumWin stays zero for the division.
            for (int i = 0; i < WinArrayList.Count; i += 10)
            {
                Divisor += Math.Abs(WinArrayList[i]);
                cntSumWin++;

            }

         // Integer division truncates the mean of absolute values.
         return Divisor/cntSumWin;

        }

     //-----------------------

        private bool IsSilence(List<int> AvgArrayList)
        {
            double dMin = 0;
            if (AvgArrayList.Count == 0)
                return false;
            // dMin receives the mean of the window averages from CalculateVarians, not a minimum.
            double dVar = CalculateVarians(AvgArrayList, ref dMin);
            // For example, averages 40, 42, 41, 40 and 42 give mean 41 and spread about 0.89, so
            // the second counts as silent.
            if ((dVar < 5) && (dMin < 65))
                return true;
            else
                return false;
        }

        //----------------

        private double CalculateVarians(List<int> AvgArrayList, ref double dAvg)
        {
            double dVar = 0;
            if (AvgArrayList.Count > 0)
            {
                //Calculate Avg
                int Avg = 0;
                for (int i = 0; i < AvgArrayList.Count; i++)
                {
                    Avg += AvgArrayList[i];
                }
                // The integer sum is divided as integers before being stored, so the mean is
                // truncated, for example 205 / 5 = 41.
                dAvg = Avg / AvgArrayList.Count;


                //Calculate Varians
                double VarSummary = 0;
                for (int i = 0; i < AvgArrayList.Count; i++)
                {
                    VarSummary = VarSummary + ((AvgArrayList[i] - dAvg) * (AvgArrayList[i] - dAvg));
                }
                // Returns the population standard deviation, the square root of the mean squared
                // deviation, although it is stored as dVar.
                dVar = Math.Sqrt(VarSummary / AvgArrayList.Count);
            }

            return dVar;
        }

        //---------------------------
        
        private List<List<int>> ReadAllFile(string strPcmFile)
        {

            List<List<int>> allFileIntList = new List<List<int>>();
            
            try
            {

                FileInfo fileInf = new FileInfo(strPcmFile);
                FileStream stream = fileInf.OpenRead();

                int FileSize = Convert.ToInt32(stream.Length);
                byte[] Arr_Byte = new byte[FileSize];
                int nReadedBytes = stream.Read(Arr_Byte, 0, FileSize);
                stream.Close();

                // Only full windows are kept. For 50000 bytes, 15 windows cover 48000 bytes, and
                // the last 2000 bytes are not part of the list written back.
                decimal Window = Math.Floor(Convert.ToDecimal(nReadedBytes / (m_nWinSize * 2)));

                decimal dCntSec = Math.Floor(Convert.ToDecimal(nReadedBytes / 16)); //1 Sec = 1000 ms
                List<int> ListOfInt32Values = new List<int>();
                for (int nWindow = 0; nWindow < Window; nWindow++)
                {
                    ListOfInt32Values = ReadFile_Window(Arr_Byte, nWindow);
                    allFileIntList.Add(ListOfInt32Values);

                }

            }
            catch (Exception ex)
            {
            }

            return allFileIntList;
        }

        //------------------------

        private void DeleteSilenceSec(string strPcm, List<List<int>> IntArrayList, int nBSec, int nESec)
        {
            int Wcnt = 0;
            if (nBSec != 0)
            {
                // Removes nBSec × (8000 / size) windows from the front, for example 10 windows for
                // 2 seconds at size 1600.
                while (Wcnt < nBSec * (8000 / m_nWinSize))
                {
                    IntArrayList.RemoveAt(0);
                    Wcnt++;
                }
            }

            Wcnt = 0;
            if (nESec != 0)
            {
                // Windows that don't fill a whole second at the end are kept in place, and removal
                // happens just before them. For example, with 11 windows and 5 per second,
                // nPartial is 1, so indexes 9, 8, 7, 6 and 5 are removed.
                int nPartial = IntArrayList.Count % (8000 / m_nWinSize);
                while (Wcnt < nESec * (8000 / m_nWinSize))
                {
                    IntArrayList.RemoveAt(IntArrayList.Count - 1 - nPartial);
                    Wcnt++;
                }
            }

            List<byte> ByteArrayOfAllFiles = new List<byte>();
            for (int i = 0; i < IntArrayList.Count; i++)
            {
                List<int> IntArray = new List<int>();
                IntArray = IntArrayList[i];

                for (int j = 0; j < IntArray.Count; j++)
                {
                    // The values came from shorts in ReadFile_Window, so converting back stays in
                    // range.
                    short sh = Convert.ToInt16(IntArray[j]);
                    byte[] bytes = BitConverter.GetBytes(sh);
                    ByteArrayOfAllFiles.Add(bytes[0]);
                    ByteArrayOfAllFiles.Add(bytes[1]);

                }
            }

            int cnt = ByteArrayOfAllFiles.Count;
            byte[] Arr_Byte = new byte[cnt];
            for (int i = 0; i < cnt; i++)
            {
                Arr_Byte[i] = ByteArrayOfAllFiles[i];
            }

            // The new data is written to a temporary file first, which then takes the place of
            // the original.
            string strTmp = strPcm + ".tmp";
            FileInfo fileInf = new FileInfo(strTmp);
            FileStream stream = fileInf.Create();
            stream.Write(Arr_Byte, 0, cnt);
            stream.Close();

            // Between Delete and Move the original name does not exist. If Move fails, only the
            // .tmp file holds the data.
            File.Delete(strPcm);
            File.Move(strTmp, strPcm);
        }

    }
}
