/*
 * Repeats a 2000 Hz, 400 ms beep through the Win32 Beep call on a separate thread, pausing one
 * second between beeps, until StopBeep clears the shared flag.
 */
using System.Runtime.InteropServices;
using System.Threading;

namespace LanriLio
{
    public class CSoundBeep
    {
        [DllImport("kernel32.dll")]
        private static extern bool Beep(int freq, int duration);

        /// <summary>
        /// BeepJob checks this once per cycle, so StopBeep takes effect only after the current beep
        /// and pause finish.
        /// </summary>
        private static bool m_bContinue;
        private static Thread m_thBeep;

        public static void StartBeep()
        {
            m_bContinue = true;
            m_thBeep = new Thread(BeepJob);

            if (m_thBeep.ThreadState != ThreadState.Running)
                m_thBeep.Start();
        }

        public static void StopBeep()
        {
            m_bContinue = false;
        }

        private static void BeepJob()
        {
            while (m_bContinue)
            {
                Beep(2000, 400);
                Thread.Sleep(1000);
            }
        }
    }
}
