// Stand-in for DTMFDetection.dll (_FileDTMFDetectionV1@20, a Windows x86 DLL) as Telsa4OfflineProcess calls it;
// clsProcess leaves its DllImport out when STUB_DETECTION is defined. It reads the 8 kHz 16-bit PCM WAV file and
// finds the DTMF keys with a Goertzel filter per 205-sample block: a key counts once when two blocks in a row hold
// its row and column tones. Returns 0 with the keys (0-9, *, #, A-D) or 1 when the file can't be read.
using System;
using System.IO;
using System.Linq;
using System.Text;

namespace Telsa4OfflineProcess
{
    partial class clsProcess
    {
        public static int FileDTMFDetectionV1(Object strFilename, ref Object strDtmf)
        {
            try
            {
                byte[] b = File.ReadAllBytes(strFilename.ToString());
                int i = 12;
                while (Encoding.ASCII.GetString(b, i, 4) != "data") i += 8 + BitConverter.ToInt32(b, i + 4);
                short[] s = Enumerable.Range(0, Math.Min(BitConverter.ToInt32(b, i + 4), b.Length - i - 8) / 2).Select(k => BitConverter.ToInt16(b, i + 8 + 2 * k)).ToArray();
                double[] f = { 697, 770, 852, 941, 1209, 1336, 1477, 1633 };
                StringBuilder keys = new StringBuilder();
                char last = '\0', emitted = '\0';
                for (int n = 0; n + 205 <= s.Length; n += 205)
                {
                    double energy = 0;
                    for (int k = n; k < n + 205; k++) energy += (double)s[k] * s[k];
                    double[] p = f.Select(x => Goertzel(s, n, 205, x) / (energy * 102.5 + 1)).ToArray();
                    int r = Array.IndexOf(p, p.Take(4).Max()), c = Array.IndexOf(p, p.Skip(4).Max());
                    char key = energy > 205 * 1e4 && p[r] > 0.2 && p[c] > 0.2 && p[r] + p[c] > 0.6 ? "123A456B789C*0#D"[r * 4 + c - 4] : '\0';
                    if (key == '\0') emitted = '\0';
                    else if (key == last && key != emitted) keys.Append(emitted = key);
                    last = key;
                }
                strDtmf = keys.ToString();
                return 0;
            }
            catch
            {
                return 1;
            }
        }

        static double Goertzel(short[] s, int start, int n, double freq)
        {
            double w = 2 * Math.Cos(2 * Math.PI * freq / 8000), s1 = 0, s2 = 0;
            for (int k = start; k < start + n; k++)
            {
                double s0 = s[k] + w * s1 - s2;
                s2 = s1;
                s1 = s0;
            }
            return s1 * s1 + s2 * s2 - w * s1 * s2;
        }
    }
}
