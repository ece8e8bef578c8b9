/*
 * Runs an automatic outgoing-call job for one channel on its own thread. It first waits for a
 * license, for the channel to be active and for a stored last number, then walks every number
 * built by joining an entry of the first number list with an entry of the second. Numbers are
 * skipped until the stored last number is reached, and each later number is dialed only inside a
 * scheduled time window. Each call is a state machine in DoSenario: it asks for hook status, waits
 * for SetHookStatus to move it to OffHook, sends DTMF and a play-file packet, and waits until the
 * one-second duration timer or Stop forces OnHook. Packets leave only through m_evtSendPacket, and
 * the job thread, the timer thread and SetHookStatus's caller all write m_jobState.
 */
using System;
using System.Collections.Generic;

namespace AlbeRex
{
    class clsAutoOutgoingJob : clsJob
    {
        #region Internal Structures
        /// <summary>
        /// States of one call in DoSenario. Init leads through SendHookStatus to WaitForHookStatus,
        /// OffHook is entered only through SetHookStatus or the wait loop's own flow, and OnHook
        /// always ends the call.
        /// </summary>
        private enum eSenarioState
        {
            Init,
            SendHookStatus,
            OnHook,
            OffHook,
            PlayFile,
            SendDtmf,
            ReceiveDtmf,
            WaitForHookStatus,
            WaitForPlayFile
        }
        #endregion
        /// <summary>
        /// Values compared with ReadOrderForCallNumber: 0 puts the first list in the outer loop,
        /// and any other value takes DoJob_OrderByPreCallNumber, where the second list is
        /// outermost.
        /// </summary>
        private const int m_cOrderByCallNumber = 0;
        private const int m_cOrderByPreCallNumber = 1;

        #region Variables
        /// <summary>
        /// Current call state, read by the DoSenario loop and also written by SetHookStatus and the
        /// duration timer from other threads.
        /// </summary>
        private eSenarioState m_jobState = eSenarioState.Init;
        private ulong m_lCardJumper;
        private int m_iChannelIndex;        
        private string m_strPlayFile;
        private string m_strChannelTF_Id;
        /// <summary>
        /// Cleared only by Stop. The main loop, the scheduling wait, the pause between calls and
        /// DoSenario check it, and DoSenario then jumps straight to OnHook.
        /// </summary>
        private bool m_bContinue = true;

        private System.Threading.Thread m_thJob;
        /// <summary>
        /// Ticks once a second after DoJob sets its interval, but runs only between OffHook and
        /// OnHook, counting connected seconds toward m_iTimeBeforeOnHook.
        /// </summary>
        private System.Timers.Timer m_timerCallDuration = new System.Timers.Timer();
        /// <summary>
        /// Seconds counted by the timer handler; it is set back to zero only when it reaches the
        /// limit.
        /// </summary>
        private int m_iCallDurationTimerCounter = 0;
        /// <summary>
        /// Number of seconds a call may last before the timer forces OnHook. It is read once when
        /// DoJob starts.
        /// </summary>
        private int m_iTimeBeforeOnHook = 0;
        #endregion
                        
        /// <summary>
        /// Stores the channel identity and play file, then starts DoJob on a new thread before
        /// returning.
        /// </summary>
        public clsAutoOutgoingJob(string strChannelTF_Id, ulong cardjumper, int channelindex, string playFile)
        {
            m_jobState = eSenarioState.Init;
            m_strChannelTF_Id = strChannelTF_Id;
            m_lCardJumper = cardjumper;
            m_iChannelIndex = channelindex;
            
            m_strPlayFile = playFile;

            m_thJob = new System.Threading.Thread(DoJob);
            m_thJob.Start();
        }
        /// <summary>
        /// Turns "HH:MM" into an HHMM integer so that times compare as plain numbers, e.g. "09:30"
        /// gives 9*100+30 = 930. A string without exactly one colon is logged and yields 0, and
        /// non-numeric parts make Convert.ToInt32 throw.
        /// </summary>
        private int ConvertTimeToInt(string strTime)
        {
            string[] str = strTime.Split(':');
            if (str.Length == 2)
            {
                return Convert.ToInt32(str[0]) * 100 + Convert.ToInt32(str[1]);
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Bad format for Time : " + strTime);
                return 0;
            }            
        }
        /// <summary>
        /// Builds a custom numeric format of iLen zeros so that ToString keeps leading zeros, e.g.
        /// 3 gives "000" and the value 7 then prints as "007".
        /// </summary>
        private static string GetStringFormat(int iLen)
        {
            string strFormat = "";
            for (int i = 0; i < iLen; i++)
            {
                strFormat += "0";
            }

            return strFormat;
        }
        private void DoJob()
        {
            // Polls the license every 10 seconds and blocks the thread until it is granted.
            // m_bContinue is not checked here, so Stop does not end this wait.
            while (!clsMain.HasAutoCallLicense())
            {
                clsMain.m_LogMng.AddReportLog("No AVR_AutoCall License.");
                System.Threading.Thread.Sleep(10000);
            }
            // Waits the same way until the channel is marked active in the general settings.
            while (!clsMain.m_generalSetting.ReadActive(m_strChannelTF_Id))
            {
                clsMain.m_LogMng.AddReportLog("No AVR_AutoCall Active.");
                System.Threading.Thread.Sleep(10000);
            }
                                    
            // Keeps rereading the stored last number every 10 seconds until it is non-empty.
            do
            {
                m_strLastNumber = clsMain.m_generalSetting.ReadLastNumber(m_strChannelTF_Id);
                if (m_strLastNumber == "")
                {
                    clsMain.m_LogMng.AddReportLog("No AVR_AutoCall Active.");
                    System.Threading.Thread.Sleep(10000);
                }
            } while (m_strLastNumber == "");

            // The value "-" means no resume point, so every generated number is dialed. Any other
            // value starts in Before, which skips numbers until that one is met.
            if (m_strLastNumber == "-")
            {
                m_LastNumberState = eLastNumberState.None;
                clsMain.m_LogMng.AddReportLog("We dont have LastNumber");
            }
            else
            {
                m_LastNumberState = eLastNumberState.Before;
                clsMain.m_LogMng.AddReportLog("The LastNumber is : " + m_strLastNumber);
            }

            // Read once here, unlike the order, pause, active and loop settings that each pass
            // below rereads.
            m_iTimeBeforeOnHook = clsMain.m_generalSetting.ReadTimeBeforeOnhook(m_strChannelTF_Id);
            m_timerCallDuration.Interval = 1000;
            // The handler is attached once per job. The timer itself is started only in the
            // OffHook state of a call.
            m_timerCallDuration.Elapsed += M_timerCallDuration_Elapsed;

            // Each pass rereads the settings, so a change takes effect from the next full pass
            // over the number lists.
            while (m_bContinue)
            {
                try
                {
                    int iOrderByCallNumber = clsMain.m_generalSetting.ReadOrderForCallNumber(m_strChannelTF_Id);
                    int iTimeBetween2Calls = clsMain.m_generalSetting.ReadTimeBetween2Calls(m_strChannelTF_Id);
                    bool bActive = clsMain.m_generalSetting.ReadActive(m_strChannelTF_Id);
                    bool bLoop = clsMain.m_generalSetting.ReadLoop(m_strChannelTF_Id);
                    
                    if (bActive)
                    {
                        if (iOrderByCallNumber == m_cOrderByCallNumber)
                        {
                            DoJob_OrderByCallNumber(iTimeBetween2Calls);
                        }
                        else
                        {
                            DoJob_OrderByPreCallNumber(iTimeBetween2Calls);
                        }

                        // Without looping, one full pass writes the channel as inactive. The next
                        // pass then takes the one-minute sleep branch until the setting is turned
                        // on again.
                        if (!bLoop)
                        {
                            bActive = false;
                            clsMain.m_LogMng.AddReportLog("No Repeat! Set the Activation of Job to no Active");
                            clsMain.m_generalSetting.WriteActive(m_strChannelTF_Id, false);
                        }
                    }
                    else
                    {
                        clsMain.m_LogMng.AddReportLog("Job is not Active in GeneralSetting, Sleep for 1 minute");
                        // Sleeps in one-second steps without checking m_bContinue, so Stop can
                        // take up to a minute to end the loop here.
                        for (int i = 0; i < 60; i++)
                        {
                            System.Threading.Thread.Sleep(1000);
                        }
                    }
                    
                }
                catch(Exception ex)
                {
                    // Any exception, e.g. a non-numeric interval bound in Convert.ToInt64, ends
                    // the current pass and the loop retries at once with fresh settings.
                    // m_LastNumberState keeps its value across the retry.
                    clsMain.m_LogMng.AddExceptionLog("ex in MainJob : " + ex.Message);
                }            
            }
        }
        /// <summary>
        /// Enumerates numbers as first part plus second part, with the first list outermost. A
        /// normal entry adds its fixed string, and an interval entry adds every value from
        /// IntervalNumber1 to IntervalNumber2 inclusive, zero-padded to the length of
        /// IntervalNumber1. Example: first "021" and second interval "0098".."0101" give 0210098,
        /// 0210099, 0210100, 0210101.
        /// </summary>
        private void DoJob_OrderByCallNumber(int iTimeBetween2Calls)
        {
            List<clsSetting_TFGeneralSetting.clsNumber> listFirstNumbers = clsMain.m_generalSetting.ReadNumber(m_strChannelTF_Id, true);
            List<clsSetting_TFGeneralSetting.clsNumber> listSecondNumbers = clsMain.m_generalSetting.ReadNumber(m_strChannelTF_Id, false);
            
            foreach (var first in listFirstNumbers)
            {
                if (first.m_bNormalType)
                {
                    foreach (var second in listSecondNumbers)
                    {
                        if (second.m_bNormalType)
                        {
                            string strCallNumber = first.m_strNormalNumber + second.m_strNormalNumber;
                            DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                        }
                        else
                        {
                            // An interval whose end is below its start yields no numbers at all.
                            long iStartNumber = Convert.ToInt64(second.m_strIntervalNumber1);
                            long iEndNumber = Convert.ToInt64(second.m_strIntervalNumber2);
                            for (long i = iStartNumber; i <= iEndNumber; i++)
                            {
                                // The padding width comes from the start string only, e.g. a start
                                // of "9" and an end of "12" give 9, 10, 11, 12.
                                string strCallNumber = first.m_strNormalNumber + i.ToString(GetStringFormat(second.m_strIntervalNumber1.Length));
                                DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                            }
                        }
                    }
                }
                else
                {
                    // For an interval first part, the whole second list is walked for each of its
                    // values, so the number of calls is the product of both sides.
                    long iStartNumber1 = Convert.ToInt64(first.m_strIntervalNumber1);
                    long iEndNumber1 = Convert.ToInt64(first.m_strIntervalNumber2);
                    for (long j = iStartNumber1; j <= iEndNumber1; j++)
                    {
                        foreach (var second in listSecondNumbers)
                        {
                            if (second.m_bNormalType)
                            {
                                string strCallNumber = j.ToString(GetStringFormat(first.m_strIntervalNumber1.Length)) + second.m_strNormalNumber;
                                DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                            }
                            else
                            {
                                long iStartNumber2 = Convert.ToInt64(second.m_strIntervalNumber1);
                                long iEndNumber2 = Convert.ToInt64(second.m_strIntervalNumber2);
                                for (long i = iStartNumber2; i <= iEndNumber2; i++)
                                {
                                    string strCallNumber = 
                                        j.ToString(GetStringFormat(first.m_strIntervalNumber1.Length)) 
                                        + i.ToString(GetStringFormat(second.m_strIntervalNumber1.Length));
                                    DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                                }
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Builds the same combinations as DoJob_OrderByCallNumber, still written first part then
        /// second part, but with the second list outermost so the first part changes fastest.
        /// Example: first {"1","2"} and second {"5","6"} give 15, 25, 16, 26 instead of 15, 16, 25,
        /// 26.
        /// </summary>
        private void DoJob_OrderByPreCallNumber(int iTimeBetween2Calls)
        {
            List<clsSetting_TFGeneralSetting.clsNumber> listFirstNumbers = clsMain.m_generalSetting.ReadNumber(m_strChannelTF_Id, true);
            List<clsSetting_TFGeneralSetting.clsNumber> listSecondNumbers = clsMain.m_generalSetting.ReadNumber(m_strChannelTF_Id, false);

            foreach (var second in listSecondNumbers)
            {
                if (second.m_bNormalType)
                {
                    foreach (var first in listFirstNumbers)
                    {
                        if (first.m_bNormalType)
                        {
                            string strCallNumber = first.m_strNormalNumber + second.m_strNormalNumber;
                            DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                        }
                        else
                        {
                            long iStartNumber = Convert.ToInt64(first.m_strIntervalNumber1);
                            long iEndNumber = Convert.ToInt64(first.m_strIntervalNumber2);
                            for (long i = iStartNumber; i <= iEndNumber; i++)
                            {
                                string strCallNumber = i.ToString(GetStringFormat(first.m_strIntervalNumber1.Length)) + second.m_strNormalNumber;
                                DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                            }
                        }
                    }
                }
                else
                {
                    long iStartNumber1 = Convert.ToInt64(second.m_strIntervalNumber1);
                    long iEndNumber1 = Convert.ToInt64(second.m_strIntervalNumber2);
                    for (long j = iStartNumber1; j <= iEndNumber1; j++)
                    {
                        foreach (var first in listFirstNumbers)
                        {
                            if (first.m_bNormalType)
                            {
                                string strCallNumber = first.m_strNormalNumber + j.ToString(GetStringFormat(second.m_strIntervalNumber1.Length));
                                DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                            }
                            else
                            {
                                long iStartNumber2 = Convert.ToInt64(first.m_strIntervalNumber1);
                                long iEndNumber2 = Convert.ToInt64(first.m_strIntervalNumber2);
                                for (long i = iStartNumber2; i <= iEndNumber2; i++)
                                {
                                    string strCallNumber =
                                        i.ToString(GetStringFormat(first.m_strIntervalNumber1.Length))
                                        + j.ToString(GetStringFormat(second.m_strIntervalNumber1.Length));
                                    DoJob_CheckLastNumber(strCallNumber, iTimeBetween2Calls);
                                }
                            }
                        }
                    }
                }                
            }
        }
        /// <summary>
        /// Resume gate for each generated number. In Before, numbers are only logged until one
        /// equals m_strLastNumber; that number is itself skipped and flips the state to After. From
        /// then on, and always in None, numbers go to DoJob_CheckDate. If the stored number is
        /// never generated, a whole pass dials nothing.
        /// </summary>
        private void DoJob_CheckLastNumber(string strNumber, int iTimeBetween2Calls)
        {
            clsMain.m_LogMng.AddReportLog("The Number to check is LastNumber or not is " + strNumber + " and The LastNumber is " + m_strLastNumber);
            if (m_LastNumberState == eLastNumberState.None || m_LastNumberState == eLastNumberState.After)
            {
                clsMain.m_LogMng.AddReportLog(strNumber + ": after LastNumber");
                DoJob_CheckDate(strNumber, iTimeBetween2Calls);
            }
            else if (m_LastNumberState == eLastNumberState.Before)
            {
                if(strNumber == m_strLastNumber)
                {
                    clsMain.m_LogMng.AddReportLog(strNumber + ": LastNumber");
                    // The match is an exact string comparison, so the zero padding of the
                    // generated number must match the stored form.
                    m_LastNumberState = eLastNumberState.After;                    
                }
                else
                {
                    clsMain.m_LogMng.AddReportLog(strNumber + ": before LastNumber");
                }
            }
        }
        /// <summary>
        /// Blocks until the current time lies inside one of the channel's scheduling windows, then
        /// dials. Both bounds are exclusive, so a 08:00-17:00 window accepts 801 through 1659, that
        /// is 08:01 to 16:59. An empty schedule waits in one-minute steps until Stop.
        /// </summary>
        private void DoJob_CheckDate(string strNumber, int iTimeBetween2Calls)
        {
            List<clsSetting_TFGeneralSetting.clsSchedulingToCall> list = clsMain.m_generalSetting.ReadSchedulingToCall(m_strChannelTF_Id);

            bool bEntered = false;
            while (!bEntered && m_bContinue)
            {
                // The current time is taken once per scan and compared with every window in the
                // list.
                int iNow = DateTime.Now.Hour * 100 + DateTime.Now.Minute;

                foreach (var item in list)
                {
                    int iStart = ConvertTimeToInt(item.m_strSartTime);
                    int iStop = ConvertTimeToInt(item.m_strStopTime);

                    if (iNow > iStart && iNow < iStop)
                    {
                        clsMain.m_LogMng.AddReportLog(string.Format("{0} : Time is in range, CurrentTime {1}, Range : {2} - {3}", strNumber, iNow, item.m_strSartTime, item.m_strStopTime));
                        bEntered = true;
                        // The call runs to completion before the number is saved, so the stored
                        // last number is always one that was dialed. A failed write is only logged
                        // and the job goes on.
                        DoSenario(strNumber);
                        if (!clsMain.m_generalSetting.WriteLastNumber(m_strChannelTF_Id, strNumber))
                        {
                            clsMain.m_LogMng.AddErrorLog(strNumber + " : Error in update last number in db");
                        }
                        else
                        {
                            clsMain.m_LogMng.AddReportLog(strNumber + " : Last number in db is updated");
                        }
                        clsMain.m_LogMng.AddReportLog(string.Format("Wait {0} second for next Call", iTimeBetween2Calls));
                        
                        // Pause between calls in one-second steps, cut short by Stop.
                        for (int i = 0; i < iTimeBetween2Calls && m_bContinue; i++)
                        {
                            System.Threading.Thread.Sleep(1000);
                        }
                    }
                }
                if(!bEntered)
                {
                    clsMain.m_LogMng.AddReportLog(string.Format("{0} : Time is out of range, CurrentTime {1}, Wait 1 minute", strNumber, iNow));
                    // Outside every window the scan repeats after a minute, rereading only the
                    // clock, not the schedule list.
                    for (int i = 0; i < 60 && m_bContinue; i++)
                    {
                        System.Threading.Thread.Sleep(1000);
                    }
                }
            }
        }
        /// <summary>
        /// Drives one call until OnHook sets bFinished. Normal path: Init, then SendHookStatus
        /// sends a hook request, then WaitForHookStatus returns to Init every 5 seconds to ask
        /// again until SetHookStatus(true) sets OffHook. OffHook sends StopWrite and OffHook,
        /// starts the duration timer and after 3 seconds moves to SendDtmf, then PlayFile.
        /// WaitForPlayFile idles until the timer or Stop sets OnHook.
        /// </summary>
        private void DoSenario(string strCallNumber)
        {
            clsMain.m_LogMng.AddReportLog("Start Senario for Outgoing Call : " + strCallNumber);

            m_jobState = eSenarioState.Init;

            // Run Senario
            bool bFinished = false;
            int iCounter = 0;
            while (!bFinished)
            {
                // Stop overrides whatever state is current, so a cancelled job still sends OnHook
                // before returning.
                if (!m_bContinue)
                    m_jobState = eSenarioState.OnHook;
                switch (m_jobState)
                {
                    case eSenarioState.WaitForHookStatus:
                        clsMain.m_LogMng.AddReportLog("State WaitForHookStatus > 5 sec");
                        iCounter++;
                        System.Threading.Thread.Sleep(1000);
                        // iCounter is local to this call and is reset only at 5, so a return to
                        // Init always follows five one-second waits.
                        if (iCounter == 5)
                        {
                            iCounter = 0;
                            m_jobState = eSenarioState.Init;
                        }
                        break;
                    case eSenarioState.WaitForPlayFile:
                        clsMain.m_LogMng.AddReportLog("State WaitForPlayFile > 1 sec");
                        System.Threading.Thread.Sleep(1000);
                        break;
                    case eSenarioState.Init:
                        clsMain.m_LogMng.AddReportLog("State Init > Call Is Started : " + strCallNumber);
                        m_jobState = eSenarioState.SendHookStatus;                        
                        break;
                    case eSenarioState.SendHookStatus:
                        clsMain.m_LogMng.AddReportLog("State SendHookStatus > Send Hook?");
                        // The state is set before the packet goes out, so a hook reply that
                        // arrives during the send is not overwritten back to WaitForHookStatus.
                        m_jobState = eSenarioState.WaitForHookStatus;

                        string strIvrHookPacket = CSharedCommand.CreateSendHookStatusPacket(m_lCardJumper, m_iChannelIndex);
                        // The packet is sent only when the builder returns a non-empty string; the
                        // state moves on either way, here and in the other states.
                        if (strIvrHookPacket.Length > 0)
                            m_evtSendPacket?.Invoke(strIvrHookPacket);
                        break;
                    case eSenarioState.OffHook:
                        clsMain.m_LogMng.AddReportLog("State OffHook > Send StopWrite");
                        string strStopWritePacket = CSharedCommand.CreateSendStopWritePacket(m_lCardJumper, m_iChannelIndex);
                        if (strStopWritePacket.Length > 0)
                            m_evtSendPacket?.Invoke(strStopWritePacket);

                        // The timer starts before the off-hook packet, so the 3-second pause below
                        // counts toward the call duration.
                        m_timerCallDuration.Start();

                        clsMain.m_LogMng.AddReportLog("State OffHook > Send OffHook");
                        string strOffHookPacket = CSharedCommand.CreateSendIvrOffHookPacket(m_lCardJumper, m_iChannelIndex);
                        if (strOffHookPacket.Length > 0)
                            m_evtSendPacket?.Invoke(strOffHookPacket);

                        System.Threading.Thread.Sleep(3000);
                        m_jobState = eSenarioState.SendDtmf;                        
                        break;
                    case eSenarioState.ReceiveDtmf:
                        clsMain.m_LogMng.AddReportLog("State ReceiveDtmf > Received Dtmf : " + strCallNumber);
                        break;
                    case eSenarioState.SendDtmf:
                        clsMain.m_LogMng.AddReportLog("State SendDtmf > Send Dtmf : " + strCallNumber);
                        // The whole call number goes out as a single DTMF packet.
                        string strSendDtmfPacket =
                            CSharedCommand.CreateSendDtmfPacket(m_lCardJumper, m_iChannelIndex, strCallNumber);

                        if (strSendDtmfPacket.Length > 0)
                            m_evtSendPacket?.Invoke(strSendDtmfPacket);
                        m_jobState = eSenarioState.PlayFile;                        
                        break;
                    case eSenarioState.PlayFile:
                        clsMain.m_LogMng.AddReportLog("State PlayFile > Play File : " + strCallNumber);
                        // A null or empty file name, or the text "null" in any case, skips
                        // playback.
                        if (m_strPlayFile != null && m_strPlayFile.Length > 0 && m_strPlayFile.ToLower() != "null")
                        {
                            string strPlayPacket = CSharedCommand.CreatePalyFilePacket(m_lCardJumper, m_iChannelIndex, m_strPlayFile);
                            if(strPlayPacket.Length > 0)
                                m_evtSendPacket?.Invoke(strPlayPacket);
                        }
                        else
                        {
                            clsMain.m_LogMng.AddReportLog("Has not File to play");
                        }
                        // WaitForPlayFile never leaves by itself; only the duration timer or Stop
                        // moves the call on to OnHook.
                        m_jobState = eSenarioState.WaitForPlayFile;                        
                        break;
                    case eSenarioState.OnHook:
                        // Stops the duration timer before sending OnHook, and Init is restored for
                        // the next call.
                        m_timerCallDuration.Stop();
                        clsMain.m_LogMng.AddReportLog("State OnHook > Send OnHook");
                        string strOnHookPacket = CSharedCommand.CreateSendIvrOnHookPacket(m_lCardJumper, m_iChannelIndex);
                        if (strOnHookPacket.Length > 0)
                            m_evtSendPacket?.Invoke(strOnHookPacket);
                        bFinished = true;
                        m_jobState = eSenarioState.Init;                        
                        break;
                }

            }

            clsMain.m_LogMng.AddReportLog("Finish Senario for Outgoing Call : " + strCallNumber);
        }
        /// <summary>
        /// Runs on a timer thread once a second while a call is connected. It increments the
        /// counter until it equals m_iTimeBeforeOnHook, and the next tick forces OnHook and resets
        /// it to zero. With a limit of 30 that is the 31st tick, about 31 seconds after OffHook.
        /// With a limit of 0, the first tick forces OnHook.
        /// </summary>
        private void M_timerCallDuration_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            if (m_iCallDurationTimerCounter >= m_iTimeBeforeOnHook)
            {
                m_iCallDurationTimerCounter = 0;
                m_jobState = eSenarioState.OnHook;
                clsMain.m_LogMng.AddReportLog("Value of timer to Onhook : " + m_iCallDurationTimerCounter);
                clsMain.m_LogMng.AddReportLog("Timer of Onhook is finished");
            }
            else
            {
                m_iCallDurationTimerCounter++;
                clsMain.m_LogMng.AddReportLog("Value of timer to Onhook : " + m_iCallDurationTimerCounter);
            }
        }

        #region Public Function
        /// <summary>
        /// Subscribers get each packet string the state machine builds; with no subscriber
        /// attached, the null-conditional invoke drops the packet.
        /// </summary>
        public delegate void delSendPacket(string strPacket);
        public event delSendPacket m_evtSendPacket;

        /// <summary>
        /// Only true has an effect: it jumps to OffHook from whatever state is current. False is
        /// ignored.
        /// </summary>
        public void SetHookStatus(bool bOnHook)
        {
            if (bOnHook)
            {
                m_jobState = eSenarioState.OffHook;
            }
        }
        /// <summary>
        /// Only sets the flag. The thread notices it at its next check, which can be after a sleep
        /// of up to ten seconds or a minute, and this method does not wait for the thread to end.
        /// </summary>
        public void Stop()
        {
            m_bContinue = false;
        }
        #endregion

        #region Variables
        /// <summary>
        /// Resume position relative to the stored last number: None means there is none, Before
        /// means numbers are still being skipped, and After means the stored number has been
        /// passed.
        /// </summary>
        private enum eLastNumberState
        {
            None,
            Before,
            After
        }

        private eLastNumberState m_LastNumberState = eLastNumberState.None;
        private string m_strLastNumber = "";
        #endregion
    }
}
