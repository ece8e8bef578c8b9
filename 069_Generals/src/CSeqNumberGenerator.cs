/*
 * Hands out a sequence number per call that restarts each day and survives program restarts by
 * keeping the last value and its date in an INI file beside the executable. GetNext takes a lock,
 * rereads the file, increments, wraps past the stop value, and writes the value back with today's
 * date. Only one shared instance exists, so all callers in the process draw from one counter.
 */
using System;
using System.Windows.Forms;


namespace Generals
{
    public sealed class CSeqNumberGenerator
    {
        private CIniFile iniFileObj;
        private int SeqNumber;
        private object LockObject;
        private string path;
        private int StartNum;
        private int StopNum;
        public static readonly CSeqNumberGenerator Sequencer = new CSeqNumberGenerator(100, 999999);

        private CSeqNumberGenerator(int SeqStart, int SeqStop)
        {
            LockObject = new object();
            path = System.IO.Path.GetDirectoryName(Application.ExecutablePath);
            StartNum = SeqStart;
            StopNum = SeqStop;
            GetLastSeqNumber();
        }

        private void GetLastSeqNumber()
        {
            string filename = path + "\\SeqNumberGenerator.ini";
            iniFileObj = new CIniFile(filename);
            string dt = iniFileObj.IniReadValue("MAIN", "Date");
            SeqNumber = StartNum;
            // When the stored date is not today, SeqNumber stays at StartNum, so the day's first
            // GetNext returns 101 with the shared instance.
            if (dt == string.Format("{0:yyyy/MM/dd}",DateTime.Now))
                SeqNumber = Convert.ToInt32(iniFileObj.IniReadValue("MAIN", "DailySeqNumber"));
        }

        public int GetNext()
        {
            lock (LockObject)
            {
                GetLastSeqNumber();
                SeqNumber++;
                // Wrapping sets the value to StartNum itself, so after 999999 the next number is
                // 100, not 101.
                if (SeqNumber > StopNum)
                    SeqNumber = StartNum;
                updateIniFile();
                return SeqNumber;
            }
        }

        private void updateIniFile()
        {
            iniFileObj.IniWriteValue("MAIN", "Date", string.Format("{0:yyyy/MM/dd}", DateTime.Now));
            iniFileObj.IniWriteValue("MAIN", "DailySeqNumber", SeqNumber.ToString());
        }
    }
}
