/*
 * Watches a message packet with a repeating timer. The constructor looks in the packet subject's
 * send functions for the two NonQuestion entries, one toward the card and one toward the client.
 * Each entry whose WDTimer.Name parses as seconds sets the interval and its flag. When an interval
 * above zero results, a timer is created and enabled. Each expiry raises m_evtTimerTick with the
 * packet, device and both flags. ResetTimer restarts the countdown.
 */
using LanriLio;
using System;
using System.Globalization;
using System.Linq;
using System.Timers;
using static LanriLio.CXmlStructure;

namespace WelneNex
{
    public class CWDTimer
    {
        private double m_iInterval = 0;
        private bool m_bSentToClient = false;
        private bool m_bSentToCard = false;
        private CDevice m_device;
        public CMsgPacket m_Packet;
        private Timer m_timer;
        public delegate void delTimerTick(CMsgPacket packet, CDevice device, bool bSentToCard, bool bSentToClient);    //delegate
        public event delTimerTick m_evtTimerTick;

        public CWDTimer(CDevice device, CMsgPacket packet)
        {
            m_device = device;
            m_Packet = packet;
            // When no function has this name, the card flag stays false and the interval is left
            // at 0.
            FunctionsModel findFunctionInfo = packet.m_Subject.ServiceSendFunctionsList.FirstOrDefault(d => d.Name == "Service_to_Card_NonQuestion");
            if (findFunctionInfo != null)
            {
                if (findFunctionInfo.WDTimer.Name != null)
                {
                    try
                    {
                        // Parsing uses InvariantCulture, so "2.5" means 2.5 seconds (2500 ms) on
                        // any locale. A value that does not parse is ignored silently and leaves
                        // the flag false.
                        m_iInterval = 1000 * Convert.ToDouble( findFunctionInfo.WDTimer.Name, CultureInfo.InvariantCulture);
                        m_bSentToCard = true;
                    }
                    catch { }
                }
            }
            findFunctionInfo = packet.m_Subject.ServiceSendFunctionsList.FirstOrDefault(d => d.Name == "Service_to_Client_NonQuestion");
            if (findFunctionInfo != null)
            {
                if (findFunctionInfo.WDTimer.Name != null)
                {
                    try
                    {
                        // If both entries are present, the client value overwrites the card value,
                        // but both flags remain true.
                        m_iInterval = 1000 * Convert.ToDouble(findFunctionInfo.WDTimer.Name, CultureInfo.InvariantCulture);
                        m_bSentToClient = true;
                    }
                    catch { }
                }
            }
            // With no interval found, or a value of 0 or less, m_timer stays null and no tick ever
            // fires.
            if (m_iInterval > 0)
            {
                m_timer = new System.Timers.Timer(m_iInterval);
                m_timer.Enabled = true;
                m_timer.Elapsed += M_timer_Elapsed;
            }
        }
        /// <summary>
        /// Requires an existing timer, because m_timer is null when the constructor found no
        /// interval. Stop followed by Start makes the next tick a full interval from now.
        /// </summary>
        public void ResetTimer()
        {
            m_timer.Stop();
            m_timer.Start();
        }
        /// <summary>
        /// The timer repeats by default, so this fires every interval on a thread-pool thread until
        /// the timer is stopped.
        /// </summary>
        private void M_timer_Elapsed(object sender, ElapsedEventArgs e)
        {
            m_evtTimerTick?.Invoke(m_Packet, m_device, m_bSentToCard, m_bSentToClient);
        }
    }
}
