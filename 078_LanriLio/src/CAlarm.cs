/*
 * Drives a two-second heartbeat that turns a status flag, set from outside, into a blinking status
 * code. SetStatus only stores the flag. Each timer tick moves a six-state machine one step and
 * raises m_evtTick with a one-item list naming the new state. While the flag stays the same, the
 * state alternates between its two phases, so subscribers see a toggling code; a change of flag
 * jumps to that flag's first phase. The timer starts in the constructor and runs until Close.
 */
using System.Collections.Generic;
using System.Timers;

namespace LanriLio
{
    public class CAlarm
    {
        /// <summary>
        /// Normal, Abnormal and Noncard share the values of Ok, Err and Null, so the tick logic
        /// treats each pair alike.
        /// </summary>
        public enum eFlag
        {
            Ok,
            Err,
            Null,
            Normal = Ok,
            Abnormal = Err,
            Noncard = Null,
        }

        /// <summary>
        /// Two phases per flag; the tick switches between them while the flag is unchanged, giving
        /// each flag an alternating pair of codes.
        /// </summary>
        private enum eStatus
        {
            ok1,
            ok2,
            err1,
            err2,
            null1,
            null2
        }

        /// <summary>
        /// Latest flag from SetStatus, read on the timer's pool thread at the next tick.
        /// </summary>
        private eFlag m_eFlag = eFlag.Ok;
        private System.Timers.Timer m_TimerTick = new System.Timers.Timer();
        private eStatus m_Status = eStatus.ok1;

        public CAlarm()
        {
            m_Status = eStatus.ok1;
            // The flag starts as Null while the state starts at ok1, so the first tick moves to
            // null1 and reports code 4.
            m_eFlag = eFlag.Null;

            // Elapsed fires every 2000 ms on a pool thread, so the m_evtTick handlers run on that
            // thread as well.
            m_TimerTick.Interval = 2000;
            m_TimerTick.Elapsed += new ElapsedEventHandler(M_TimerTick_Elapsed);
            m_TimerTick.Enabled = true;
            m_TimerTick.Start();
        }

        public void Close()
        {
            // Stops further ticks; the state and flag keep their values and the event subscribers
            // stay attached.
            m_TimerTick.Stop();
        }

        public void SetStatus(eFlag flag)
        {
            // Takes effect at the next tick, not at once; a flag set twice between ticks only
            // shows its last value.
            m_eFlag = flag;
        }

        /// <summary>
        /// Each tick first picks the next state from the current state and flag, then reports it.
        /// Example with flag Err held, starting from ok2: err1, err2, err1, err2, giving codes 2,
        /// 3, 2, 3 every two seconds.
        /// </summary>
        private void M_TimerTick_Elapsed(object sender, ElapsedEventArgs e)
        {
            // Holds exactly one entry named Status by the time the event is raised, since each of
            // the six states has its own branch below.
            List<CDataStructure> listData = new List<CDataStructure>();

            //状态更新
            switch (m_Status)
            {
                // Every case follows one rule: a flag of the state's own kind moves to the other
                // phase of that kind, and any other flag moves to phase 1 of the flag's kind.
                case eStatus.null1:
                    {
                        if (m_eFlag == eFlag.Null)
                        {
                            m_Status = eStatus.null2;
                        }
                        else if (m_eFlag == eFlag.Ok)
                        {
                            m_Status = eStatus.ok1;
                        }
                        else if (m_eFlag == eFlag.Err)
                        {
                            m_Status = eStatus.err1;
                        }
                    }
                    break;

                case eStatus.null2:
                    {
                        if (m_eFlag == eFlag.Null)
                        {
                            m_Status = eStatus.null1;
                        }
                        else if (m_eFlag == eFlag.Ok)
                        {
                            m_Status = eStatus.ok1;
                        }
                        else if (m_eFlag == eFlag.Err)
                        {
                            m_Status = eStatus.err1;
                        }
                    }
                    break;

                case eStatus.ok1:
                    {
                        if (m_eFlag == eFlag.Null)
                        {
                            m_Status = eStatus.null1;
                        }
                        else if (m_eFlag == eFlag.Ok)
                        {
                            m_Status = eStatus.ok2;
                        }
                        else if (m_eFlag == eFlag.Err)
                        {
                            m_Status = eStatus.err1;
                        }
                    }
                    break;

                case eStatus.ok2:
                    {
                        if (m_eFlag == eFlag.Null)
                        {
                            m_Status = eStatus.null1;
                        }
                        else if (m_eFlag == eFlag.Ok)
                        {
                            m_Status = eStatus.ok1;
                        }
                        else if (m_eFlag == eFlag.Err)
                        {
                            m_Status = eStatus.err1;
                        }
                    }
                    break;

                case eStatus.err1:
                    {
                        if (m_eFlag == eFlag.Null)
                        {
                            m_Status = eStatus.null1;
                        }
                        else if (m_eFlag == eFlag.Ok)
                        {
                            m_Status = eStatus.ok1;
                        }
                        else if (m_eFlag == eFlag.Err)
                        {
                            m_Status = eStatus.err2;
                        }
                    }
                    break;

                case eStatus.err2:
                    {
                        if (m_eFlag == eFlag.Null)
                        {
                            m_Status = eStatus.null1;
                        }
                        else if (m_eFlag == eFlag.Ok)
                        {
                            m_Status = eStatus.ok1;
                        }
                        else if (m_eFlag == eFlag.Err)
                        {
                            m_Status = eStatus.err1;
                        }
                    }
                    break;
            }

            //数据生成
            if (m_Status == eStatus.ok1)
                listData.Add(new CDataStructure("Status", "0", "Ok1"));
            else if (m_Status == eStatus.ok2)
                listData.Add(new CDataStructure("Status", "1", "Ok2"));
            else if (m_Status == eStatus.err1)
                listData.Add(new CDataStructure("Status", "2", "Err1"));
            else if (m_Status == eStatus.err2)
                listData.Add(new CDataStructure("Status", "3", "Err2"));
            else if (m_Status == eStatus.null1)
                listData.Add(new CDataStructure("Status", "4", "Null1"));
            else if (m_Status == eStatus.null2)
                listData.Add(new CDataStructure("Status", "5", "Null2"));

            //回调函数
            if (m_evtTick != null)
            {
                // Codes 0 to 5 go with ok1, ok2, err1, err2, null1 and null2 in that order.
                // Without subscribers the list is dropped, but the state has still advanced.
                m_evtTick(listData);
            }
        }

        /// <summary>
        /// Subscribers receive a new list on each tick, so a list kept by a handler is not changed
        /// by later ticks.
        /// </summary>
        public delegate void m_delTick(List<CDataStructure> listData);
        public event m_delTick m_evtTick;
    }
}
