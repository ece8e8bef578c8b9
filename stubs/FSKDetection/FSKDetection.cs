// Stand-in for FSKDetection.dll (_FileFSKDetectionV1@20, a Windows x86 DLL) as Telsa4OfflineProcess calls it;
// clsProcess leaves its DllImport out when STUB_DETECTION is defined. There is no FSK caller-ID demodulator here:
// it answers 0 (done) with no caller ID for a file that exists, 1 otherwise.
using System;
using System.IO;

namespace Telsa4OfflineProcess
{
    partial class clsProcess
    {
        public static int FileFSKDetectionV1(Object strFilename, ref Object strFSK)
        {
            strFSK = "";
            return File.Exists(strFilename.ToString()) ? 0 : 1;
        }
    }
}
