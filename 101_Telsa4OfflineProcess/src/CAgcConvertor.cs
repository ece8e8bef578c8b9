/*
 * Applies gain to a 16-bit PCM file in pages, writes the scaled samples back over that file, and
 * then converts it to A-law. The samples are cut into 8000-sample pages, and each sample that the
 * requested gain would push past 32767 is noted. Each page is then scaled either with that gain or
 * with a lower one that fits its peak. Any failure returns false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Telsa4OfflineProcess
{
    class CAgcConvertor
    {
        public static bool ConvertToAgc(string strAlaw , string strPcm , int iAgcGain , int iWaveFormatChannels)
        {
            try
            {
                // The PCM file is overwritten before the A-law step, so it already holds the
                // gained samples if that step fails.
                byte[] PcmBytes = System.IO.File.ReadAllBytes(strPcm);
                byte[] outBytes = new byte[PcmBytes.Length];
                short[] shorts = ConvertToInt16Array(PcmBytes);
                List<CPage> lstPages = CreatePages(shorts, iAgcGain);
                int iIndex = 0;
                foreach (CPage oPage in lstPages)
                {
                    int iAgcGainNew = 0;
                    // A page with up to four clipping samples keeps the requested gain, and those
                    // samples are clamped. From five on, the page gain drops so that its peak
                    // fits. Example: gain 4 gives a threshold of 8191, and five samples peaking at
                    // 12000 give a gain of 32767 / 12000 = 2.
                    if (oPage.m_listProblematicPint.Count < 5)
                    {
                        iAgcGainNew = iAgcGain;
                    }
                    else
                    {
                        iAgcGainNew = GetNewAgcGain(oPage.m_listProblematicPint);
                    }
                    for (int i = 0; i < oPage.m_listAllPoints.Count; i++)
                    {
                        short iIn = CreateAgc(oPage.m_listAllPoints[i], iAgcGainNew);
                        byte[] by = BitConverter.GetBytes(iIn);
                        // iIndex keeps counting across pages, so sample n lands at bytes 2n and
                        // 2n+1, in the machine byte order BitConverter uses.
                        outBytes[iIndex * 2] = by[0];
                        outBytes[iIndex * 2 + 1] = by[1];
                        iIndex++;
                    }
                }
                System.IO.File.WriteAllBytes(strPcm, outBytes);
                DataConversion.WaveConverter.ConvertPcm16ToAlaw(strPcm , strAlaw , iWaveFormatChannels);
                return true;
            }
            catch 
            {
                return false;
            }
        }
        
        #region private methods
        /// <summary>
        /// For an odd length, reading the missing second byte throws and the catch ends the loop.
        /// By then every full pair is stored, so only the odd trailing byte is dropped.
        /// </summary>
        static short[] ConvertToInt16Array(byte[] byteArray)
        {
            short[] shorts = new short[byteArray.Length / 2];
            try
            {
                int index = 0;
                for (int i = 0; i < byteArray.Length; i += 2)
                {
                    byte[] temp = new byte[2];
                    temp[0] = byteArray[i];
                    temp[1] = byteArray[i + 1];
                    shorts[index] = BitConverter.ToInt16(temp, 0);
                    index++;
                }
            }
            catch (Exception) { }
            return shorts;
        }

        
        /// <summary>
        /// Pages hold up to 8000 samples each, and the last page may hold fewer; an empty buffer
        /// gives no pages. A sample is problematic when it lies strictly beyond ±(32767 / gain) in
        /// integer division, and it is recorded with its index in the whole buffer, not in the
        /// page.
        /// </summary>
        private static List<CPage> CreatePages(short[] buff , int iAgcGain)
        {
            List<CPage> lstCPage = new List<CPage>();

            int i = 0;
            while (i < buff.Length)
            {
                try
                {
                    List<short> lstAllPoints = new List<short>();
                    List<CPoint> lstProblematicPoints = new List<CPoint>();
                    for (int j = 0; j < 8000 && (i < (buff.Length )); i++ , j++)
                    {
                        lstAllPoints.Add(buff[i]);
                        if ((buff[i] > (32767 / iAgcGain)) || (buff[i] < (-1 * 32767 / iAgcGain) ))
                        {
                            lstProblematicPoints.Add(new CPoint(i , buff[i]));
                        }
                    }
                    lstCPage.Add(new CPage(lstAllPoints, lstProblematicPoints));
                }
                catch 
                {
                }
            }

            return lstCPage;
        }

        /// <summary>
        /// Samples strictly inside ±(32767 / gain) are multiplied by the gain, and the rest clamp
        /// to +32767 or -32767 by sign. Example with gain 3: the threshold is 10922, 5000 becomes
        /// 15000 and 11000 becomes 32767. A sample of exactly 10922 is not problematic in
        /// CreatePages, yet it is clamped here. A gain of 0 makes the division throw, and the catch
        /// returns the sample unchanged.
        /// </summary>
        private static short CreateAgc (short iIn , int iAgcGain)
        {
            try
            {
                if (( iIn < (32767 / iAgcGain) ) && ( iIn > (-1 * 32767 / iAgcGain) ))
                {
                    return Convert.ToInt16(iAgcGain * iIn);
                }
                else 
                {
                    if (iIn > 0)
                    {
                        return 32767;
                    }
                    else
                    {
                        return (-1 * 32767);
                    }
                }
            }
            catch
            {
                return iIn;
            }
        }

        private class CPage
        {
            public CPage(List<short> listAllPoints, List<CPoint> listProblematicPint)
            {
                m_listAllPoints = listAllPoints;
                m_listProblematicPint = listProblematicPint;
            }
            public List<short> m_listAllPoints = new List<short>();
            public List<CPoint> m_listProblematicPint = new List<CPoint>();
        }
        private class CPoint
        {
            public CPoint(int index, short iValue)
            {
                m_index = index;
                m_iValue = iValue;
            }
            public int m_index;
            public short m_iValue;
        }


        /// <summary>
        /// Returns 32767 divided by the larger magnitude of max and min, which is the largest
        /// integer gain that keeps the page peak in range. Example: max 12000 and min -20000 give
        /// 1. A peak of -32768 gives 0, and an empty list also returns 0.
        /// </summary>
        private static int GetNewAgcGain(List<CPoint> list)
        {
            if (list.Count == 0)
                return 0;
            short max = list.Max(d => d.m_iValue);
            short min = list.Min(d => d.m_iValue);
            if (Math.Abs((int)max) < Math.Abs((int)min))
                return 32767 / Math.Abs((int)min);
            else
                return 32767 / Math.Abs((int)max);
        }
        #endregion

    }
}
