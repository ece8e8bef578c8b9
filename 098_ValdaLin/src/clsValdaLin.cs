/*
 * Enumerations shared by the decoder: processing states with explicit codes from -2 to 2, week
 * days numbered from Saturday as zero, and recording file formats, including the mp3 the decoder
 * checks.
 */
using System.Data.SqlClient;
using System.Data.Common;

namespace ValdaLin
{    
    public enum TIsProcessedVaue
    {
        BeforeCopyFile = -2,
        BeforeProcess = -1,
        ProcessWithError = 0,
        ProcessSuccessfully = 1,
        ReArchive = 2
    }
    public enum TWeekDay
    {
        Saturday,
        Sunday,
        Monday,
        Tuesday,
        Wednesday,
        Thursday,
        Friday
    }
    public enum TFileType
    {
        bin,
        wavAlaw_8000HZ_Mono,
        wavAlaw_8000HZ_Sterio,
        wav24_48000HZ,
        tif,
        tls,
        mp3,
        wav24_8000HZ
    }    
}
