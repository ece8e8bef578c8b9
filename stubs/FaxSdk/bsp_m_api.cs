// Stand-in for the bsp_m_api fax-decoding SDK (reads a recorded WAV/A-law call, writes the fax pages as TIFF).
// No fax decoder is to be had here: Convert reports an error for every file, so each call is marked IsFax = 2.
using System.IO;

namespace bsp_m_api
{
    public class bsp_m_api
    {
        public bsp_m_api(int iKey, string strPath)
        {
        }

        // 0 on success with strFileInfo = page count; else non-zero with strError.
        public int Convert(string strSource, string strTarget, ref string strFileInfo, ref string strProtocol, ref string strError)
        {
            strError = File.Exists(strSource) ? "no fax decoder in this stand-in" : "file not found";
            return 1;
        }
    }
}
