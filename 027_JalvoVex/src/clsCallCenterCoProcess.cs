/*
 * Runs a background worker that links call-center Co values from decoded messages to recording
 * channels that have no Co yet. The constructor starts the worker, AddToList queues messages from
 * other threads, and Processor drains the queue on its own thread. Processor first loads the
 * channel list and stops at once if every channel already carries a Co. After that, AddToList
 * drops new messages. For each queued message, the worker skips it if it is more than an hour old,
 * waits until it is five minutes old, finds its call in the current month's call table and writes
 * the Co onto the matching channel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Collections.Concurrent;
using VelraTor;

using BRADATEC;
namespace JalvoVex
{
    class clsCallCenterCoProcess
    {
        /// <summary>
        /// Database wrapper built from the connection string. Only the worker thread calls it, to
        /// read channels, search calls and update channels.
        /// </summary>
        clsDatabase m_Db;
        /// <summary>
        /// Shared by AddToList, Close and the worker. While it is true, messages are queued and the
        /// worker loop keeps running. Once it is false, new messages are dropped and the loop exits
        /// at its next check.
        /// </summary>
        private bool m_bContinue = true;
        /// <summary>
        /// Producer-consumer hand-off: AddToList enqueues from any thread and the single worker
        /// thread dequeues, so a concurrent queue is used instead of a locked list.
        /// </summary>
        private ConcurrentQueue<svrNorvivexCallCenterPhsicalLayer.clsDecodedMsgInfo> m_listDecodedMassages = new ConcurrentQueue<svrNorvivexCallCenterPhsicalLayer.clsDecodedMsgInfo>();
        /// <summary>
        /// Channel snapshot loaded once when the worker starts. The worker writes Co assignments
        /// into these same objects, so a later message with the same Co is found here without
        /// another database read.
        /// </summary>
        private List<clsDatabase.clsChannel> m_listChannels = new List<clsDatabase.clsChannel>();

        /// <summary>
        /// The worker starts before the channel list is loaded, so messages queued meanwhile simply
        /// wait in the queue.
        /// </summary>
        public clsCallCenterCoProcess(string strConnectionString)
        {
            m_Db = new clsDatabase(strConnectionString);
            m_bContinue = true;
            Thread th = new Thread(Processor);
            th.Start();
        }
        /// <summary>
        /// A message that arrives after Close, or after the worker found every channel already
        /// assigned, is discarded without a log.
        /// </summary>
        public void AddToList(svrNorvivexCallCenterPhsicalLayer.clsDecodedMsgInfo dmsg)
        {
            if (m_bContinue)
            {
                m_listDecodedMassages.Enqueue(dmsg);
            }
        }
        private void Processor()
        {
            // GetChannels returns an empty list when its query fails, so a failed read is handled
            // like an empty table and retried every 5 seconds.
            m_listChannels = m_Db.GetChannels();
            while (m_listChannels.Count == 0)
            {
                svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("Channel table is empty!, sleep for 5 sec", 1, 3);
                Thread.Sleep(5000);
                m_listChannels = m_Db.GetChannels();
            }

            // The worker only has work if at least one channel still has an empty Co. A single
            // such channel is enough to keep the loop below running.
            bool bStop = true;
            for (int i = 0; i < m_listChannels.Count; i++)
            {
                if (m_listChannels[i].m_strCallCenterCo == "")
                {
                    bStop = false;
                    break;
                }
            }
            if (bStop)
            {
                svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("All CallCenterCo is initialized in channel setting. Thread is finished.", 1, 3);
            }
            m_bContinue = !bStop;

            // Counts how many times a message made the worker wait for the five-minute delay. It
            // is only written to the log and is never reset.
            int iContinueEarlierThanCntr = 0;
            while (m_bContinue)
            {
                try
                {
                    // The queue is polled with a 5-second sleep rather than a blocking wait, so a
                    // newly queued message can sit up to 5 seconds before it is handled.
                    if (m_listDecodedMassages.Count == 0)
                    {
                        Thread.Sleep(5000);
                    }
                    else 
                    {
                        svrNorvivexCallCenterPhsicalLayer.clsDecodedMsgInfo dmsg = new svrNorvivexCallCenterPhsicalLayer.clsDecodedMsgInfo();
                        // This thread is the only consumer, so after a non-zero Count the dequeue
                        // succeeds and replaces the placeholder object.
                        m_listDecodedMassages.TryDequeue(out dmsg);

                        // A message more than an hour old is logged and skipped. A message whose
                        // date or time cannot be parsed counts as not old and goes on to be
                        // processed.
                        if (IsOlderThan1Hour(dmsg.m_dmsg.m_iStartDate, dmsg.m_dmsg.m_iStartTime) == false)
                        {
                            int iDiffMin = 0;
                            // A message younger than 5 minutes may not have its call record
                            // written yet, so the thread sleeps for the minutes remaining until
                            // the message is 5 minutes old before searching. For example, a
                            // message 3 minutes old gives iDiffMin 3, a 120000 ms sleep. A message
                            // stamped in the future waits until 5 minutes past its stamp.
                            if (IsEarlierThan5Minut(dmsg.m_dmsg.m_iStartDate, dmsg.m_dmsg.m_iStartTime, ref iDiffMin) == true)
                            {
                                iContinueEarlierThanCntr++;
                                svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog(string.Format("Now : {0}, Msg Time : {1}, earlier than 5 minuts, ", DateTime.Now.ToString(), dmsg.m_dmsg.m_iStartDate) + "WaitCntr= " + iContinueEarlierThanCntr.ToString() + " Sleep for " + (5 - iDiffMin).ToString() + " minutes.", 1, 3);
                                Thread.Sleep((5 - iDiffMin) * 60 * 1000);
                            }

                            // Without a Co the message cannot be tied to a channel, so it is only
                            // logged.
                            if (dmsg.m_dmsg.m_strCo.Length > 0)
                            {
                                // A loaded channel already holding this Co means the link exists.
                                // The call table is searched only when no channel holds it.
                                clsDatabase.clsChannel c = m_listChannels.FirstOrDefault(d => (d.m_strCallCenterCo == dmsg.m_dmsg.m_strCo));
                                if (c == null)
                                {
                                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("Co: " + dmsg.m_dmsg.m_strCo + " is assigned to no Channel.", 1, 3);
                                    
                                    int iRecorderServer = 0;
                                    int iCardId = 0;
                                    int iChannelId = 0;
                                    bool bIncomming = false;
                                    string strNumberForSearch = "";
                                    // Direction 0 is searched as an incoming call by caller ID.
                                    // Any other direction value is searched as outgoing by the
                                    // dialled number.
                                    if (dmsg.m_dmsg.m_iDirection == 0)
                                    {
                                        bIncomming = true;
                                        strNumberForSearch = dmsg.m_dmsg.m_strCallerID;
                                    }
                                    else
                                    {
                                        strNumberForSearch = dmsg.m_dmsg.m_strCallNumber;
                                    }
                                    // The three outputs stay 0 unless exactly one call row
                                    // matches. So no match, several matches or a failed query all
                                    // lead to the "no row" log below. The time is passed
                                    // zero-padded to six digits, so 93005 becomes "093005".
                                    m_Db.SearchInCallInfo(ref iRecorderServer, ref iCardId, ref iChannelId, strNumberForSearch, bIncomming, dmsg.m_dmsg.m_iStartDate.ToString(), dmsg.m_dmsg.m_iStartTime.ToString("D6"));
                                    
                                    if ((iRecorderServer != 0) && (iCardId != 0) && (iChannelId != 0))
                                    {
                                        c = m_listChannels.FirstOrDefault(d => (
                                            (d.m_iRecordServerId == iRecorderServer) &&
                                            (d.m_iCardId == iCardId) &&
                                            (d.m_iChannelId == iChannelId)));
                                        // A call row whose server, card and channel match no
                                        // loaded channel is dropped without a log entry.
                                        if (c != null)
                                        {
                                            // The Co is set on the in-memory channel before the
                                            // database write. It stays assigned in this snapshot
                                            // even if UpdateChannel returns false.
                                            c.m_strCallCenterCo = dmsg.m_dmsg.m_strCo;
                                            if (m_Db.UpdateChannel(c))
                                            {
                                                svrNorvivexCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog(string.Format("Co: {0} is assigned to a Channel : {1}, is updated in Database", dmsg.m_dmsg.m_strCo, iChannelId), 1, 3);
                                            }
                                            else
                                            {
                                                svrNorvivexCallCenterPhsicalLayer.m_Log.AddErrorLog("Updateting Co: " + dmsg.m_dmsg.m_strCo, 1, 3);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("No row in CallInfo is compatible by this msg", 1, 3);
                                    }
                                }
                                else
                                {
                                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog(string.Format("Co {0} is assighned by RecorderID: {1}, CardID: {2}, ChannelID: {3}", c.m_strCallCenterCo, c.m_iRecordServerId, c.m_iCardId, c.m_iChannelId), 2, 3);
                                }
                            }
                            else
                            {
                                svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("Msg has not Co number. Useless Msg.", 1, 3);
                            }
                            // A one-second pause follows every message that was not too old,
                            // whichever branch handled it.
                            Thread.Sleep(1000);
                        }
                        else
                        {
                            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog(string.Format("Now : {0}, Msg_Date: {1}, Msg_Time: {2} Older than 1 hour, Useless Msg.", DateTime.Now.ToString(), dmsg.m_dmsg.m_iStartDate, dmsg.m_dmsg.m_iStartTime), 1, 3);
                        }
                    }
                }
                catch
                {

                }
            }
        }
        /// <summary>
        /// Dates are expected as yyyyMMdd and times as HHmmss in integer form; a time before 10:00
        /// is padded back to 6 digits. Malformed or invalid values return false, so such messages
        /// are kept.
        /// </summary>
        bool IsOlderThan1Hour(int iDate, int iTime)
        {
            try
            {
                string strDate = iDate.ToString();
                string strTime = iTime.ToString("D6");

                {
                    if (strDate.Length == 8 && strTime.Length == 6)
                    {
                        DateTime MsgDateTime = new DateTime(Convert.ToInt32(strDate.Substring(0, 4)), Convert.ToInt32(strDate.Substring(4, 2)), Convert.ToInt32(strDate.Substring(6, 2)), Convert.ToInt32(strTime.Substring(0, 2)), Convert.ToInt32(strTime.Substring(2, 2)), Convert.ToInt32(strTime.Substring(4, 2)));
                        
                        TimeSpan ts = DateTime.Now- MsgDateTime;
                        // An age of exactly one hour or less counts as recent. A stamp in the
                        // future gives a negative span and is also kept.
                        if (ts.TotalHours > 1)
                        { 
                            return true;
                        }
                    }
                }
            }
            catch
            { 
            }
            return false;
        }
        /// <summary>
        /// Computes the message age in minutes from the same yyyyMMdd and HHmmss integers, returns
        /// it rounded through iDiff, and reports whether it is under 5 minutes. Convert.ToInt32
        /// rounds to the nearest whole number with ties to even, so an age of 2.5 minutes gives 2
        /// and 2.7 gives 3. On malformed input iDiff is left as it was and false is returned.
        /// </summary>
        bool IsEarlierThan5Minut(int iDate, int iTime, ref int iDiff)
        {
            try
            {
                string strDate = iDate.ToString();
                string strTime = iTime.ToString("D6");
                if (strDate.Length == 8 && strTime.Length == 6)
                {
                    DateTime MsgDateTime = new DateTime(Convert.ToInt32(strDate.Substring(0, 4)), Convert.ToInt32(strDate.Substring(4, 2)), Convert.ToInt32(strDate.Substring(6, 2)), Convert.ToInt32(strTime.Substring(0, 2)), Convert.ToInt32(strTime.Substring(2, 2)), Convert.ToInt32(strTime.Substring(4, 2)));
                    // The age is measured against the local clock, so the message date and time
                    // are read as local time.
                    TimeSpan ts = DateTime.Now -  MsgDateTime;
                    double dblMin = ts.TotalMinutes;
                    iDiff = Convert.ToInt32(dblMin);
                    if (dblMin < 5)
                    {
                        return true;
                    }
                }
            }
            catch
            { 
            }
            return false;
        }
        /// <summary>
        /// The worker thread sees this flag only between messages, so it may finish its current
        /// wait before it stops.
        /// </summary>
        public void Close()
        {
            m_bContinue = false;
        }
    }
}
