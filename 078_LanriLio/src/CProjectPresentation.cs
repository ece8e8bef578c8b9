/*
 * Reports a program's lifecycle to CSqlLog: each status change is written as a message packet, and
 * while the program runs, a one-minute timer refreshes one log record as a heartbeat. The
 * constructor loads the message definitions with CMsgXmlReader.Read. Every packet is built against
 * that group list with the General group code and the ProjectStatus subject code. ProjectStatus is
 * the entry point: a Start opens the heartbeat under a fresh id, and a Stop halts the timer and
 * closes the log.
 */
using System;
using System.Collections.Generic;
using System.Timers;
using static LanriLio.CXmlStructure;
using CSqlLogNameSpace;
using PELRAVELLog;
using clsLog = MSILog.clsLog;


namespace LanriLio
{
    public class CProjectPresentation
    {
        private const int c_SubjectCode_ProjectStatus = 1;
        private const int c_GroupCode_General = 1;

        /// <summary>
        /// Values run from 1 to 15, and the later names are aliases that share an earlier member's
        /// number. They therefore map to the same project name; for example, FileRecycle produces
        /// ValvaFen with code 13.
        /// </summary>
        public enum eProjects
        {
            eTelsaHW64Server = 1,
            eTelsaHW64Client,
            eTelsaServer,
            eTelsaArchive,
            eTelsaCentralizer,
            eTelsaOfflineProcess,
            eJalvoVex,
            eTelsaCallcenterDecoder,
            eTeslaFaxDetection,
            eBelteLix,
            eTelsaOfflineCartable,
            eQuateDor,
            eValvaFen,
            eAlbeRex,
            queueManager,
            Telsa4CallCenterDecoder = eTelsaCallcenterDecoder,
            clsJalvoVex = eJalvoVex,
            FileRecycle = eValvaFen,
            OfflinePhoneBook = eBelteLix,
            QuateDor = eQuateDor,
            TelsaOfflineCartable = eTelsaOfflineCartable,
            Telsa4OfflineProcess = eTelsaOfflineProcess,
            Centrex_NorvivexIVR = eAlbeRex
        }

        /// <summary>
        /// Only three numbers exist: 0, 1 and 2. Each alias, such as Running or eInstalled, equals
        /// Start or Stop, so switches and comparisons treat it exactly like that member.
        /// </summary>
        public enum eProjectStatus
        {
            Start = 1,
            Stop = 0,
            Update = 2,
            Run = Start, eRun = Start, Running = Start, Starter = Start, started = Start,
            GracefullyStarted = Start, e_StartProject = Start, eInstalled = Start,
            eNone = Stop, eUnInstalled = Stop,
        }

        private System.Timers.Timer m_timerPrsesentation = new System.Timers.Timer();

        /// <summary>
        /// Id of the log record that the timer refreshes. It stays empty until the first Start,
        /// which keeps the Elapsed handler from updating anything before then.
        /// </summary>
        private string m_strTF_Id = "";

        private CSqlLog m_sqlLog = new CSqlLog();

        private CXmlStructure.SubjectXmlDoc m_GroupXml = new CXmlStructure.SubjectXmlDoc();


        public CProjectPresentation() {
            string strLog = "";
            // When the XML file is missing, Read leaves m_GroupXml as the empty document from its
            // field initializer, and the log text is discarded.
            CMsgXmlReader.Read(ref strLog, ref m_GroupXml);
        }

        private string CreateGuid()
        {
            Guid g = new Guid("dddddddd-dddd-dddd-dddd-dddddddddddd");
            g = Guid.NewGuid();
            return g.ToString();
        }

        /// <summary>
        /// The code string is the enum's own number and the third argument is its display name; any
        /// value outside 1 to 15 yields null.
        /// </summary>
        private CDataStructure CreateProjectNameData(eProjects proj)
        {
            switch (proj)
            {
                case eProjects.eTelsaHW64Server:
                    return new CDataStructure("ProjectName", "1", "TelsaHW64Server");
                case eProjects.eTelsaHW64Client:
                    return new CDataStructure("ProjectName", "2", "TelsaHW64Client");
                case eProjects.eTelsaServer:
                    return new CDataStructure("ProjectName", "3", "TelsaServer");
                case eProjects.eTelsaArchive:
                    return new CDataStructure("ProjectName", "4", "TelsaArchive");
                case eProjects.eTelsaCentralizer:
                    return new CDataStructure("ProjectName", "5", "TelsaCentralizer");
                case eProjects.eTelsaOfflineProcess:
                    return new CDataStructure("ProjectName", "6", "TelsaOfflineProcess");
                case eProjects.eJalvoVex:
                    return new CDataStructure("ProjectName", "7", "JalvoVex");
                case eProjects.eTelsaCallcenterDecoder:
                    return new CDataStructure("ProjectName", "8", "TelsaCallcenterDecoder");
                case eProjects.eTeslaFaxDetection:
                    return new CDataStructure("ProjectName", "9", "TeslaFaxDetection");
                case eProjects.eBelteLix:
                    return new CDataStructure("ProjectName", "10", "BelteLix");
                case eProjects.eTelsaOfflineCartable:
                    return new CDataStructure("ProjectName", "11", "TelsaOfflineCartable");
                case eProjects.eQuateDor:
                    return new CDataStructure("ProjectName", "12", "QuateDor");
                case eProjects.eValvaFen:
                    return new CDataStructure("ProjectName", "13", "ValvaFen");
                case eProjects.eAlbeRex:
                    return new CDataStructure("ProjectName", "14", "AlbeRex");
                case eProjects.queueManager:
                    return new CDataStructure("ProjectName", "15", "queueManager");
                default:
                    return null;
            }
        }

        /// <summary>
        /// Gives the status entry with the same numeric code as the enum, for example "2" for
        /// Update; other values yield null.
        /// </summary>
        private CDataStructure CreateProjectStatusData(eProjectStatus status)
        {
            switch (status)
            {
                case eProjectStatus.Start:
                    return new CDataStructure("Status", "1", "Start");
                case eProjectStatus.Stop:
                    return new CDataStructure("Status", "0", "Stop");
                case eProjectStatus.Update:
                    return new CDataStructure("Status", "2", "Update");
                default:
                    return null;
            }
        }

        /// <summary>
        /// Every call first logs a packet with the project and status. After that, Start begins the
        /// heartbeat, Stop halts it and closes m_sqlLog, and Update only logs.
        /// </summary>
        public void ProjectStatus(clsLog log, eProjects proj, eProjectStatus status)
        {
            List<CDataStructure> datalist = new List<CDataStructure>();

            datalist.Add(CreateProjectNameData(proj));
            datalist.Add(CreateProjectStatusData(status));

            CMsgPacket messagePacket = new CMsgPacket(log, CMsgPacket.eTypeProject.eServer, CMsgPacket.eTypeProject.eServer, m_GroupXml.GroupList,
                c_GroupCode_General, c_SubjectCode_ProjectStatus, ulong.MaxValue, -1, false, datalist, true);

            m_sqlLog.AddLog(CSqlLog.EMainObject.None, CSqlLog.EMainObject.None, messagePacket);


            if (status == eProjectStatus.Start)
            {
                StartTimerForPresentation(log, proj);
            }
            else if (status == eProjectStatus.Stop)
            {
                StopTimerForPresentation();
                m_sqlLog.Close(); ;
            }
        }

        private void StartTimerForPresentation(clsLog log, eProjects proj)
        {
            // A new id on each Start ties the initial Update record to the timer refreshes that
            // follow.
            m_strTF_Id = CreateGuid();

            List<CDataStructure> datalist = new List<CDataStructure>();

            datalist.Add(CreateProjectNameData(proj));
            datalist.Add(CreateProjectStatusData(eProjectStatus.Update));

            CMsgPacket messagePacket = new CMsgPacket(log, CMsgPacket.eTypeProject.eNotImportant, CMsgPacket.eTypeProject.eNotImportant, m_GroupXml.GroupList,
                c_GroupCode_General, c_SubjectCode_ProjectStatus, ulong.MaxValue, -1, false, datalist, true);

            // This record, marked eNotImportant, is the one the timer keeps refreshing through
            // UpdateLog with the same id.
            m_sqlLog.AddLog(CSqlLog.EMainObject.None, CSqlLog.EMainObject.None, messagePacket, m_strTF_Id);


            // System.Timers.Timer repeats by default, so Elapsed fires every 60000 ms on a
            // thread-pool thread until Stop is called.
            m_timerPrsesentation.Interval = 60 * 1000; // 60 sec
            m_timerPrsesentation.Elapsed += M_timerPrsesentation_Elapsed;
            m_timerPrsesentation.Start();
        }

        private void StopTimerForPresentation()
        {
            // Only the timer halts; m_strTF_Id keeps its value.
            m_timerPrsesentation.Stop();
        }

        private void M_timerPrsesentation_Elapsed(object sender, ElapsedEventArgs e)
        {
            if (m_strTF_Id.Length > 0)
            {
                m_sqlLog.UpdateLog(m_strTF_Id);
            }
        }
    }
}
