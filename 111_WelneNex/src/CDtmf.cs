/*
 * Builds and sends DTMF tones as raw 8000 Hz A-law byte files. For each key, GetConstNumbers picks
 * two frequencies, and SetDtmfSetting sums their sines, encodes each sample with
 * ConvertLinearToAlaw, appends silence and writes the bytes. The file is named by GetFileName from
 * the key and its amplitude, duration and silence, and placed under the folder from GetFilePath.
 * Existing files are reused, so a changed setting yields a new file rather than rewriting an old
 * one. SendDtmf makes sure the file exists and then queues it on the device's write job.
 */
using System;
using System.IO;
using LanriLio;

namespace WelneNex
{
    class CDtmf
    {
        /// <summary>
        /// Star and hash get word names, and a comma's name depends only on iComma. Other keys are
        /// upper-cased, so "a" and "A" share a file; e.g. "5", 100, 80, 60 gives "5-100-80-60".
        /// </summary>
        private static string GetFileName(string strValue, int iAmplitude, int iDuration, int iSilence, int iComma)
        {
            if (strValue == ",")
                return string.Format("Comma-{0}", iComma);
            else if (strValue == "*")
                return string.Format("Star-{0}-{1}-{2}", iAmplitude, iDuration, iSilence);
            else if (strValue == "#")
                return string.Format("Number-{0}-{1}-{2}", iAmplitude, iDuration, iSilence);
            else
                return string.Format("{0}-{1}-{2}-{3}", strValue.ToUpper(), iAmplitude, iDuration, iSilence);
        }

        /// <summary>
        /// Same scheme as GetFileName, except that digits and letters get a "Linear" prefix.
        /// </summary>
        private static string GetLinearFileName(string strValue, int iAmplitude, int iDuration, int iSilence, int iComma)
        {
            if (strValue == ",")
                return string.Format("Comma-{0}", iComma);
            else if (strValue == "*")
                return string.Format("Star-{0}-{1}-{2}", iAmplitude, iDuration, iSilence);
            else if (strValue == "#")
                return string.Format("Number-{0}-{1}-{2}", iAmplitude, iDuration, iSilence);
            else
                return string.Format("Linear{0}-{1}-{2}-{3}", strValue.ToUpper(), iAmplitude, iDuration, iSilence);
        }

        /// <summary>
        /// Creates the Dtmf folder under the target path whenever it is absent, so the returned
        /// .raw path can be written at once.
        /// </summary>
        private static string GetFilePath(string strFileName)
        {
            string strFilePath;

            strFilePath = CGeneral.GetTarget() + @"Dtmf\";
            if (!Directory.Exists(strFilePath))
            {
                Directory.CreateDirectory(strFilePath);
            }
            return strFilePath + strFileName + ".raw";
        }

        /// <summary>
        /// Row keys set f1 and column keys set f2, in Hz as used by the sine loop in
        /// SetDtmfSetting. Letters match either case; any other key leaves both at 0, which
        /// produces silence.
        /// </summary>
        private static void GetConstNumbers(string strValue, ref int f1, ref int f2)
        {
            f1 = 0;
            f2 = 0;

            if (strValue == "1" || strValue == "2" || strValue == "3" || strValue.ToUpper() == "A")
            {
                f1 = 695;
            }
            else if (strValue == "4" || strValue == "5" || strValue == "6" || strValue.ToUpper() == "B")
            {
                f1 = 770;
            }
            else if (strValue == "7" || strValue == "8" || strValue == "9" || strValue.ToUpper() == "C")
            {
                f1 = 852;
            }
            else if (strValue == "*" || strValue == "0" || strValue == "#" || strValue.ToUpper() == "D")
            {
                f1 = 941;
            }

            if (strValue == "1" || strValue == "4" || strValue == "7" || strValue == "*")
            {
                f2 = 1209;
            }
            else if (strValue == "2" || strValue == "5" || strValue == "8" || strValue == "0")
            {
                f2 = 1336;
            }
            else if (strValue == "3" || strValue == "6" || strValue == "9" || strValue == "#")
            {
                f2 = 1477;
            }
            else if (strValue.ToUpper() == "A" || strValue.ToUpper() == "B" || strValue.ToUpper() == "C" || strValue.ToUpper() == "D")
            {
                f2 = 1633;
            }
        }
        /// <summary>
        /// Encodes one linear sample. It takes the sign from bit 15 and clips the magnitude to
        /// 32635. The highest set bit among bits 14 to 8 gives the exponent (0 if none), the next
        /// four bits give the mantissa, and the result is XORed with 213. E.g. 1000: bit 9 is
        /// highest, so the exponent is 2; the mantissa is (1000&gt;&gt;5)&amp;15 = 15; 0x20|15 =
        /// 47, and 47^213 = 250. Zero encodes to 213, the silence byte used below.
        /// </summary>
        private static byte ConvertLinearToAlaw(int pcm)
        {
            int mask = (pcm & 32768) >> 8;
            if (mask != 0)
                pcm = -pcm;
            if (pcm > 32635) pcm = 32635;
            int exponent = 7;
            for (int expMask = 16384; (pcm & expMask) == 0 && exponent > 0; exponent--, expMask >>= 1) ;
            int mantissa = (pcm >> ((exponent == 0) ? 4 : (exponent + 3))) & 15;
            byte alaw = (byte)(mask | (exponent << 4) | mantissa);
            return (byte)(alaw ^ 213);
        }
        /// <summary>
        /// Returns true at once if the file exists, without checking its contents. Otherwise it
        /// generates the file and returns false on any exception inside the try; errors from
        /// GetFilePath are raised before it.
        /// </summary>
        private static bool SetDtmfSetting(string strValue, int iAmplitude, int iDuration, int iSilence, int iComma)
        {
            string strFileName = GetFileName(strValue, iAmplitude, iDuration, iSilence, iComma);
            string strFilePath = GetFilePath(strFileName);

            if (File.Exists(strFilePath))
            {
                return true;
            }
            else
            {
                try
                {
                    if (strValue == ",") //not dtmf but comma
                    {
                        // Dividing by 0.125 multiplies by 8, eight samples per millisecond at 8000
                        // Hz, so a 250 ms comma gives 2000 bytes of 213.
                        int iSilenceRegions = (int)(iComma / 0.125);
                        byte[] fileData = new byte[iSilenceRegions];
                        for (int i = 0; i < iSilenceRegions; i++)
                        {
                            fileData[i] = 213;
                        }
                        File.WriteAllBytes(strFilePath, fileData);
                        return true;
                    }

                    int iDuration1 = (int)(iDuration / 0.125);
                    int iSilence1 = (int)(iSilence / 0.125);
                    // Tone samples come first, then silence; 80 ms of tone and 60 ms of silence
                    // give 640 + 480 = 1120 bytes.
                    byte[] buff = new byte[iDuration1 + iSilence1];
                    int f1 = 0;
                    int f2 = 0;
                    GetConstNumbers(strValue, ref f1, ref f2);
                    for (int i = 0; i < iDuration1; i++)
                    {
                        // The integer product and division happen before the sines. Amplitude 100
                        // gives 16317 per tone, so the sum of two sines stays within ±32634.
                        int f1f2 = (int)((32635 * iAmplitude / 200) * (Math.Sin((2 * Math.PI * f1 * i) / 8000.0) + Math.Sin((2 * Math.PI * f2 * i) / 8000.0)));
                        byte b = ConvertLinearToAlaw(f1f2);
                        buff[i] = b;
                    }
                    for (int i = 0; i < iSilence1; i++)
                    {
                        buff[i + iDuration1] = 213;
                    }
                    File.WriteAllBytes(strFilePath, buff);
                    return true;
                }
                catch
                {
                    return false;
                }
            }
        }
        /// <summary>
        /// Uses &amp;= so every key's file is attempted even after a failure. The result is true
        /// only if all 17 calls succeed.
        /// </summary>
        public static bool SetDtmfSetting(int iAmplitude, int iDuration, int iSilence, int iComma)
        {
            bool ret = true;
            ret &= SetDtmfSetting("0", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("1", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("2", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("3", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("4", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("5", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("6", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("7", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("8", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("9", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("A", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("B", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("C", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("D", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("*", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting("#", iAmplitude, iDuration, iSilence, iComma);
            ret &= SetDtmfSetting(",", iAmplitude, iDuration, iSilence, iComma);
            return ret;
        }

        /// <summary>
        /// A missing file is generated first, but that result is ignored and true is always
        /// returned. The path then goes to the device's write job to play once on the given channel
        /// and buffer.
        /// </summary>
        public static bool SendDtmf(CDevice device, int iChannelIndex, int iBufferIndex, char chDtmf, int iAmplitude, int iDuration, int iSilence, int iComma)
        {
            string strFileName = GetFileName(chDtmf.ToString(), iAmplitude, iDuration, iSilence, iComma);
            string strFilePath = GetFilePath(strFileName);

            if (!File.Exists(strFilePath))
            {
                SetDtmfSetting(chDtmf.ToString(), iAmplitude, iDuration, iSilence, iComma);
            }

            device.m_writeJob.DefineJob(CWrite.eWriteType.VoiceChannel, iChannelIndex, iBufferIndex, CWrite.CBufferJob.eMode.Once_File, 0, strFilePath, device);
            return true;
        }
    }
}
