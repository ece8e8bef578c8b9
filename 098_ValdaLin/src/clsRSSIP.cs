/*
 * Provides a DecodeFile entry point with nearly the same parameters as clsRSTHW64.DecodeFile; as
 * written it returns true without reading the file or changing the call record, file name or
 * archive directory.
 */
using LanriLio;
using DataConversion;
using MSILog;

namespace ValdaLin
{
    class clsRSSIP
    {
        static public bool DecodeFile(ref string strFile,int iRecorderServerId,string strRecorderServerName,ref clsCallInfo ci, string strGeneralSettingPointer, string strArchiveRootDirectory, ref string strArchiveLastDirectory)
        {
            try
            {
                bool bRe = true;
                
                return bRe;
            }
            catch
            {
                return false;
            }
        }    
    }
}
