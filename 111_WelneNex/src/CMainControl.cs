global using CSqlLogNameSpace;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceProcess;
using BRIREVEL;
using LanriLio;
using MSILog;

namespace WelneNex
{
    /// <summary>
    /// Host of the USB recorder service (NorvivexHW64): logs, message schema, shortcuts and config,
    /// the card controller, and the TCP servers that clients send their packets to.
    /// </summary>
    public class CMainControl : ServiceBase
    {
        public static CMainControl Mc;
        public static clsLog m_logGeneral = new clsLog("THW64\\THW_General", false, 0);
        public static clsLog m_logDefinedInTF = new clsLog("THW64\\THW_Card", false, 0);
        public static bool m_bStopLog = false;
        public static bool m_bAddLog = false;
        public static bool m_bIOValid = true;
        public static int m_iDelayToStartDevices = 50;
        public static int m_iAddIOPackerCounterToRecordedFile = 0;
        public static int m_iTcpMessagePort = 2026;
        public static int m_iTcpClientInfoPort = 2027;
        public static string m_strTcpPassword = "telsa";
        public static clsTcpServer m_TcpMessage;
        public static clsTcpServer m_TcpServerForClientInfo;
        public static CConfig config;
        private static CSqlLog m_SqlLog = new CSqlLog();

        public CXmlStructure.SubjectXmlDoc _XmlGroupSubject = new CXmlStructure.SubjectXmlDoc();
        public CXmlShortcut.ShortcutXmlDoc _XmlShortcut = new CXmlShortcut.ShortcutXmlDoc();
        public CDeviceController _deviceController;
        public List<CFileNameInfo> m_listFileRecording = new List<CFileNameInfo>();

        public static void Main()
        {
            Run(new CMainControl());
        }

        public CMainControl()
        {
            ServiceName = "NorvivexHW64";
            Mc = this;
        }

        protected override void OnStart(string[] args)
        {
            Start();
        }

        protected override void OnStop()
        {
            Stop();
        }

        public void Start()
        {
            string strLog = "";
            if (!CMsgXmlReader.Read(ref strLog, ref _XmlGroupSubject)) AddErrorLog(strLog);
            if (!CXmlShortcut.Read(ref strLog, ref _XmlShortcut)) AddErrorLog(strLog);
            config = new CConfig();
            _deviceController = new CDeviceController();
            m_TcpMessage = new clsTcpServer(m_iTcpMessagePort, ServiceName, m_strTcpPassword);
            m_TcpMessage.m_eventReceived += TcpMessage_Received;
            m_TcpServerForClientInfo = new clsTcpServer(m_iTcpClientInfoPort, ServiceName, m_strTcpPassword);
            m_TcpServerForClientInfo.m_eventReceived += TcpClientInfo_Received;
            _deviceController.Start();
            AddReportLog("Service started", 1);
        }

        public new void Stop()
        {
            _deviceController?.Stop();
            m_TcpMessage?.CloseTcpConnection();
            m_TcpServerForClientInfo?.CloseTcpConnection();
            config?.Close();
            AddReportLog("Service stopped", 1);
            // The logs write every 30 s on background threads: what is queued is written now,
            // before the process ends.
            m_logGeneral.Close();
            m_logDefinedInTF.Close();
            CLogPerIndex.Close();
        }

        private void TcpMessage_Received(clsAcceptableClient client, string strMsg)
        {
            CMsgPacket packet = new CMsgPacket(m_bStopLog ? null : m_logGeneral, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Client, _XmlGroupSubject.GroupList, strMsg);
            CDevice device = GetDeviceList().FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == packet.m_iCardJumper);
            CPacketFunction.ReceiveFromClient(device, client, packet);
        }

        /// <summary>
        /// A card's jumper or UsbId gets that card's JSON; anything else gets the whole server's.
        /// </summary>
        private void TcpClientInfo_Received(clsAcceptableClient client, string strMsg)
        {
            string strJson = _deviceController.GetDevice(strMsg) == null ? _deviceController.GetServerJsonString() : _deviceController.GetDeviceInfo(strMsg);
            m_TcpServerForClientInfo.SendMsgToAuthenticationClient(client, Environment.MachineName + ">Info>" + strJson);
        }

        public List<CDevice> GetDeviceList()
        {
            return _deviceController == null ? new List<CDevice>() : _deviceController.GetDeviceList();
        }

        public void SearchCards()
        {
            _deviceController.SearchCards();
        }

        public void ResetSearchCardTimer()
        {
            _deviceController.RestartSearchTimer();
        }

        public static void SetAddLogFlag(bool bAddLog)
        {
            m_bAddLog = bAddLog;
        }

        public static void AddSqlLog(CSqlLog.EMainObject sender, CSqlLog.EMainObject receiver, CMsgPacket packet)
        {
            if (packet.m_Subject != null && packet.m_Subject.bInsertIntoSql) m_SqlLog.AddLog(sender, receiver, packet);
        }

        public static void AddReportLog(string strLog, int iLevel = 1)
        {
            if (!m_bStopLog) m_logGeneral.AddReportLog(strLog, iLevel, 4);
        }

        public static void AddErrorLog(string strLog, int iLevel = 1)
        {
            if (!m_bStopLog) m_logGeneral.AddErrorLog(strLog, iLevel, 4);
        }

        public static void AddExceptionLog(string strLog, int iLevel = 1)
        {
            if (!m_bStopLog) m_logGeneral.AddExceptionLog(strLog, iLevel, 4);
        }
    }
}
