/*
 * Runs the auto-answer stage of one call by reacting to digits passed to NumberIsComming. A digit
 * that matches a symbol in the CSetting list stops the idle timer and raises m_evtHookFlash with
 * that digit. Any other digit restarts a 5-second timer, and when that timer expires the state
 * becomes EndCall and m_evtEndCall is raised. Both events are raised through null-conditional
 * calls, so handlers attached after a digit arrives miss it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Timers;
using LanriLio;
using BRIREVEL;

namespace WelneNex
{
    class CIVRAutoAnswering
    {
        public delegate void m_delEndCall(CIVRAutoAnswering aa);
        public event m_delEndCall m_evtEndCall = null;
        public delegate void m_delHookFalash(CIVRAutoAnswering aa, String strNumber);
        public event m_delHookFalash m_evtHookFlash = null;
        public CDevice m_device;
        public clsAcceptableClient m_Client;
        public UInt64 m_iCardJumper;
        public Int32 m_iIndex;
        public enum EState : int { StartGreeting, StopGreeting, GetNumber, HookFlash, EndCall }
        EState m_State = EState.StartGreeting;
        System.Timers.Timer m_timer = new System.Timers.Timer();
        public CSetting m_Setting = null;
        public class CSetting
        {
            public Int32 m_iState = 0;
            public List<CNumberAssign> m_listNumberAssign = new List<CNumberAssign>();

            public class CNumberAssign
            {
                public String m_strSymbol;
                public String m_strExt;
                public CNumberAssign(String strSymbol, String strExt)
                {
                    m_strSymbol = strSymbol;
                    m_strExt = strExt;
                }
            }
            /// <summary>
            /// Row 0 holds the state as integer text and row 1 the assignment map, so fewer than
            /// two rows throws. Example: "(1,101)-(2,102)" splits on '-', loses its parentheses and
            /// yields symbol "1" → ext "101" and "2" → "102". A piece without exactly one comma is
            /// skipped.
            /// </summary>
            public CSetting(List<CDataStructure> listAutoAnsweringSetting)
            {
                m_iState = Convert.ToInt32(listAutoAnsweringSetting[0].m_strValue);
                String strNumberAssign = listAutoAnsweringSetting[1].m_strValue;
                String[] strMap = strNumberAssign.Split('-');
                foreach (String strV in strMap)
                {
                    String strNN = strV.Replace("(", "").Replace(")", "");
                    String[] strMapNN = strNN.Split(',');
                    if (strMapNN.Length == 2)
                    {
                        m_listNumberAssign.Add(new CNumberAssign(strMapNN[0], strMapNN[1]));
                    }
                }
                
            }
        }

        public CIVRAutoAnswering(clsAcceptableClient client, CDevice device, UInt64 iCardJumper, Int32 iIndex, CSetting setting)
        {
            m_Client = client;
            m_device = device;
            m_iCardJumper = iCardJumper;
            m_iIndex = iIndex;
            m_State = EState.StartGreeting;
            m_Setting = setting;
            m_timer.Interval = 5000;
            m_timer.Elapsed += M_timer_Elapsed;
        }

        /// <summary>
        /// AutoReset defaults to true, so the timer is stopped first to keep it from ending the
        /// call again every 5 seconds; Elapsed runs on a thread-pool thread, and so do the
        /// m_evtEndCall handlers.
        /// </summary>
        private void M_timer_Elapsed(object sender, ElapsedEventArgs e)
        {
            m_timer.Stop();
            Stop();

        }

        public void NumberIsComming(String strNumber)
        {
            // A matching symbol is acted on in every state, even after EndCall, and stopping the
            // timer keeps a pending timeout from ending the call after the hook flash.
            if (m_Setting.m_listNumberAssign.FirstOrDefault(d => d.m_strSymbol == strNumber) != null)
            {
                m_timer.Stop();
                m_State = EState.HookFlash;
                m_evtHookFlash?.Invoke(this, strNumber);
            }
            else if(m_State == EState.StartGreeting || m_State == EState.StopGreeting || m_State==EState.GetNumber)
            {
                // Stop then Start restarts the full 5000 ms window, so the call ends 5 seconds
                // after the last unmatched digit; in HookFlash or EndCall such digits are ignored.
                m_State = EState.GetNumber;
                m_timer.Stop();
                m_timer.Start();
            }
        }
        void Stop()
        {
            m_State = EState.EndCall;
            m_evtEndCall?.Invoke(this);
        }
    }
}
