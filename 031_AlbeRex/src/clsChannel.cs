/*
 * Keeps one channel's identity (TF id, card jumper, channel index and job name) and, when started,
 * builds the job that the shared XML settings name for it. Start looks the job up by name and
 * creates a job object only for the outgoing-call type, passing it the play file path. It
 * subscribes to that job's packet event so that packets raised by the job reach this channel's own
 * m_evtSendPacket subscribers. SetHookStatus passes hook changes down to the job, and Stop only
 * clears the started flag.
 */
using System;
using System.Linq;
using System.IO;
using BRIREVEL;
using MSIEncryption;
using MSILog;
using DraleDor;


namespace AlbeRex
{
    class clsChannel
    {
        public delegate void delSendPacket(string strPacket);
        public event delSendPacket m_evtSendPacket;

        public bool m_bIsStarted = false;
        public ulong m_lCardJumper;
        public int m_iChannelIndex;
        public string m_strJobName;
        public clsJob m_job;
        public string m_strChannelTF_Id = "";


        public clsChannel(string strChannelTF_Id, ulong cardjumper, int channelindex, string jobname)
        {
            m_strChannelTF_Id = strChannelTF_Id;
            m_lCardJumper = cardjumper;
            m_iChannelIndex = channelindex;
            m_strJobName = jobname;
        }
        /// <summary>
        /// 開始工作，將設定檔的內容寫入到新增工作對應的Class
        /// </summary>
        public void Start()
        {
            this.m_bIsStarted = true;

            // The first job whose Name equals the channel's job name exactly is taken, so later
            // entries with the same name are ignored.
            var model = clsMain.m_xmlSetting.jobList.FirstOrDefault(d => d.Name == m_strJobName);
            if (model == null)
            {
                clsMain.m_LogMng.AddReportLog(string.Format("Cardjumper: {0}, Channel: {1}, Job: {2} cannot get the setting from config", LanriLio.CGeneral.ConvertToHex(m_lCardJumper), m_iChannelIndex, m_strJobName), MSILog.CCommon.eReportServerity.Normal, MSILog.CCommon.eReportType.Task);
                // m_bIsStarted has already been set to true, so it stays true even when no job
                // setting is found and m_job stays unset.
                return;
            }

            switch (model.JobType.Type)
            {
                case clsSetting_TFXmlSetting.JobTypeModel.JobTypeEnum.OutgoingCall:
                    // Only the OutgoingCall type creates a job here; for any other type m_job is
                    // not assigned and SetHookStatus does nothing.
                    m_job = new clsAutoOutgoingJob(
                        m_strChannelTF_Id,
                        m_lCardJumper,
                        m_iChannelIndex,
                        model.JobType.PlayFile.Path);
                    ((clsAutoOutgoingJob)m_job).m_evtSendPacket += ClsChannel_m_evtSendPacket;
                    break;
                default:
                    break;
            }

        }

        /// <summary>
        /// If m_job is null or is not an outgoing-call job, the cast yields null and the call is
        /// skipped.
        /// </summary>
        public void SetHookStatus(bool bOnHook)
        {
            (m_job as clsAutoOutgoingJob)?.SetHookStatus(bOnHook);
        }

        /// <summary>
        /// Relays the job's packet to whoever subscribed to this channel; if nobody has, the
        /// null-conditional Invoke drops it.
        /// </summary>
        private void ClsChannel_m_evtSendPacket(string strPacket)
        {
            m_evtSendPacket?.Invoke(strPacket);
        }


        /// <summary>
        /// 結束工作
        /// </summary>
        public void Stop()
        {
            this.m_bIsStarted = false;
        }

    }
}
