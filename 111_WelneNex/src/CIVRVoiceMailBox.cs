/*
 * Models one call waiting for voice mail. The constructor immediately starts a one-shot countdown
 * of CSetting.m_iTimeWaiting seconds. When it runs out, the state moves to OffHook_Greeting and
 * m_evtGreetingState is raised with this instance. Stop ends the countdown and marks the call
 * EndCall. CSetting is filled from six string values in a fixed order. It also offers two checks
 * against the local clock: whether today is one of the two configured weekend days, and whether
 * the current time falls inside the working hours.
 */
using BRIREVEL;
using LanriLio;
using System;
using System.Collections.Generic;
using System.Timers;

namespace WelneNex
{
    class CIVRVoiceMailBox
    {
        /// <summary>
        /// Transitions made in this class: Wating on construction, OffHook_Greeting when the wait
        /// timer fires, and EndCall from Stop.
        /// </summary>
        public enum EState
        {
            Wating = 0,
            OffHook_Greeting = 1,
            Recording = 2,
            EndCall = 3
        };

        public CDevice m_device;
        public clsAcceptableClient m_Client;
        public UInt64 m_iCardJumper;
        public int m_iIndex;
        /// <summary>
        /// A System.Timers.Timer raises Elapsed on a thread-pool thread. The greeting event
        /// therefore reaches subscribers off the caller's thread.
        /// </summary>
        Timer m_TimerToWait = new Timer();
        public CSetting m_Setting;
        public class CSetting
        {
            /// <summary>
            /// This numbering starts at Monday = 0, while DayOfWeek starts at Sunday = 0. That is
            /// why TodayIsWeekend maps each day with its own case instead of casting. Value 7
            /// (m_None) matches no day, so it switches off one weekend slot.
            /// </summary>
            public class CWeekDay
            {
                public const int m_Monday = 0;
                public const int m_Tuesday = 1;
                public const int m_Wednesday = 2;
                public const int m_Thursday = 3;
                public const int m_Friday = 4;
                public const int m_Saturday = 5;
                public const int m_Sunday = 6;
                public const int m_None = 7;
            };
            public int m_iState = CSetting.CWeekDay.m_Monday;
            public int m_iTimeWaiting = 15;
            public int m_iWeekend1 = CSetting.CWeekDay.m_Thursday;
            public int m_iWeekend2 = CSetting.CWeekDay.m_Friday;
            public int m_iStartWorkTime = 8;
            public int m_iEndWorkTime = 17;
            /// <summary>
            /// The list needs at least six entries, read by position: state, wait seconds, weekend
            /// 1, weekend 2, start hour, end hour. A shorter list throws
            /// ArgumentOutOfRangeException, and a non-numeric value throws FormatException.
            /// </summary>
            public CSetting(List<CDataStructure> listVoiceMailSetting)
            {
                m_iState = Convert.ToInt32(listVoiceMailSetting[0].m_strValue);
                m_iTimeWaiting = Convert.ToInt32(listVoiceMailSetting[1].m_strValue);
                m_iWeekend1 = Convert.ToInt32(listVoiceMailSetting[2].m_strValue);
                m_iWeekend2 = Convert.ToInt32(listVoiceMailSetting[3].m_strValue);
                m_iStartWorkTime = Convert.ToInt32(listVoiceMailSetting[4].m_strValue);
                m_iEndWorkTime = Convert.ToInt32(listVoiceMailSetting[5].m_strValue);
            }
            /// <summary>
            /// Returns true when today matches either weekend slot. With the defaults Thursday (3)
            /// and Friday (4), it returns true only on Thursdays and Fridays, and false if both
            /// slots hold m_None.
            /// </summary>
            public bool TodayIsWeekend()
            {
                DayOfWeek day = DateTime.Now.DayOfWeek;
                switch (day)
                {
                    case DayOfWeek.Monday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Monday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Monday)
                            return true;
                        else return false;
                    case DayOfWeek.Tuesday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Tuesday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Tuesday)
                            return true;
                        else return false;
                    case DayOfWeek.Wednesday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Wednesday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Wednesday)
                            return true;
                        else return false;
                    case DayOfWeek.Thursday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Thursday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Thursday)
                            return true;
                        else return false;
                    case DayOfWeek.Friday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Friday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Friday)
                            return true;
                        else return false;
                    case DayOfWeek.Saturday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Saturday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Saturday)
                            return true;
                        else return false;
                    case DayOfWeek.Sunday:
                        if (m_iWeekend1 == CSetting.CWeekDay.m_Sunday ||
                            m_iWeekend2 == CSetting.CWeekDay.m_Sunday)
                            return true;
                        else return false;
                    default:
                        return false;
                }
            }
            public bool TimeIsInWorkTime()
            {
                // The hour values must lie in 0–23, or the DateTime constructor throws. The
                // boundaries always fall on the full hour of the current date.
                DateTime startTime =
                    new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day,
                                m_iStartWorkTime, 0, 0);
                DateTime endTime =
                   new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day,
                               m_iEndWorkTime, 0, 0);
                // Both ends are inclusive. With hours 8 and 17, the check is true at 08:00:00 and
                // 17:00:00 but false at 17:00:01. If the end hour is below the start hour, it is
                // never true.
                if (DateTime.Now >= startTime && DateTime.Now <= endTime)
                    return true;
                else return false;
            }
        };
        public EState m_State = EState.Wating;
        public delegate void m_delGreetingState(CIVRVoiceMailBox cmb);
        public event m_delGreetingState m_evtGreetingState;
        public CIVRVoiceMailBox(clsAcceptableClient client, CDevice device, UInt64 iCardJumper,
                        int iIndex, CSetting setting)
        {
            m_Client = client;
            m_device = device;
            m_iCardJumper = iCardJumper;
            m_iIndex = iIndex;
            m_State = EState.Wating;
            m_Setting = setting;
            // Converts seconds to milliseconds, so the default of 15 gives 15000 ms. The value
            // must be positive, because Timer rejects an interval of zero or less.
            m_TimerToWait.Interval = m_Setting.m_iTimeWaiting * 1000;
            m_TimerToWait.Elapsed += new ElapsedEventHandler(m_TimerToWait_Elapsed);
            m_TimerToWait.Start();
        }

        private void m_TimerToWait_Elapsed(object sender, ElapsedEventArgs e)
        {
            // The timer auto-resets by default. Stopping it first makes the greeting transition
            // fire once per call.
            m_TimerToWait.Stop();
            m_State = CIVRVoiceMailBox.EState.OffHook_Greeting;
            if (m_evtGreetingState != null)
                m_evtGreetingState(this);
        }
        /// <summary>
        /// Leaves the wait timer stopped. A later Elapsed from this instance is then not expected
        /// to move the state again.
        /// </summary>
        public void Stop()
        {
            m_TimerToWait.Stop();
            m_State = EState.EndCall;
        }

    }
}
