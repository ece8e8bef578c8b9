// Stand-in for a recorder server: the host of the recorder cards that the recorder's programs reach
// on TCP 2001 with THW64 text packets (LanriLio.CMsgPacket over BRIREVEL). There are no cards here.
// It answers a question with the plainest valid reply that Xml\THW64Message.xml describes: one
// answer per card and channel asked ("All" stands for each), each data item at its default, except
// a card's ChannelCount and the server's Count (from the command line) and a channel's hook Status
// (OnHook until a client sets it). Other packets are only printed. Each line on its standard input
// goes to every client as an event of the recorder.
// Start: cd bin && MONO_IOMAP=all mono RecorderServer.exe [port=2001] [cards=1] [channels=4]
using System;
using System.Collections.Generic;
using System.Linq;
using BRIREVEL;
using LanriLio;

namespace RecorderServer
{
    public class clsRecorderServer
    {
        readonly CXmlStructure.SubjectXmlDoc m_Xml = new CXmlStructure.SubjectXmlDoc();
        readonly clsTcpServer m_Server;
        readonly int m_iCards, m_iChannels;
        readonly Dictionary<string, string> m_dicHook = new Dictionary<string, string>();

        public clsRecorderServer(int iPort, int iCards, int iChannels)
        {
            string strLog = "";
            if (!CMsgXmlReader.Read(ref strLog, ref m_Xml)) throw new Exception(strLog);
            m_iCards = iCards;
            m_iChannels = iChannels;
            m_Server = new clsTcpServer(iPort);
            m_Server.m_eventReceived += Received;
        }

        public void Send(string strEvent)
        {
            m_Server.SendMsgToAllAuthenticationClient(strEvent);
        }

        void Received(clsAcceptableClient c, string strMsg)
        {
            CMsgPacket packet = new CMsgPacket(null, CMsgPacket.eTypeProject.eServer, CMsgPacket.eTypeProject.eClient, m_Xml.GroupList, strMsg);
            if (!packet.m_bValid || packet.m_Subject == null || packet.m_Group == null)
                return;
            Console.WriteLine("Received : " + strMsg);
            if (packet.m_Subject.Name == "Hook" && !packet.m_bIsQuestion && packet.m_listData.Count > 0)
            {
                m_dicHook[packet.m_iCardJumper + "/" + packet.m_iIndexValue] = packet.m_listData[0].m_strValue;
                return;
            }
            if (!packet.m_bIsQuestion)
                return;
            bool bChannel = new[] { "Channel", "ReadDataChannel", "WriteVoiceChannel", "WriteDataChannel" }.Contains(packet.m_Subject.Index.Name);
            IEnumerable<ulong> cards = packet.m_iCardJumper == CMsgPacket.m_iCardJumperInit || packet.m_iCardJumper == CMsgPacket.m_iAll
                ? Enumerable.Range(1, m_iCards).Select(i => (ulong)i) : new[] { packet.m_iCardJumper };
            foreach (ulong iCard in cards)
            {
                IEnumerable<int> channels = !bChannel ? new[] { -1 } : packet.m_iIndexValue == CMsgPacket.m_iAll ? Enumerable.Range(0, m_iChannels) : new[] { packet.m_iIndexValue };
                foreach (int iChannel in channels)
                {
                    List<CDataStructure> data = new List<CDataStructure>();
                    foreach (CXmlStructure.DataModel d in packet.m_Subject.DataList)
                    {
                        string strValue = d.Name == "ChannelCount" ? m_iChannels.ToString() : d.Name == "Count" ? (m_iCards * m_iChannels).ToString() : d.DefaultValue ?? "0";
                        if (packet.m_Subject.Name == "Hook" && m_dicHook.ContainsKey(iCard + "/" + iChannel))
                            strValue = m_dicHook[iCard + "/" + iChannel];
                        CXmlStructure.ValidDataModel valid = d.ValidDataList.FirstOrDefault(v => v.Value == strValue);
                        data.Add(new CDataStructure(d.Name, d.IsVariable && d.DefaultValue == null ? "" : strValue, valid == null ? "" : valid.Name));
                    }
                    CMsgPacket answer = new CMsgPacket(null, CMsgPacket.eTypeProject.eServer, CMsgPacket.eTypeProject.eServer, m_Xml.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code,
                        packet.m_Subject.Index.Name == "Service" ? CMsgPacket.m_iCardJumperInit : iCard, iChannel, false, data);
                    m_Server.SendMsgToClient(c, answer.m_TextPacket);
                }
            }
        }

        static void Main(string[] args)
        {
            clsRecorderServer server = new clsRecorderServer(args.Length > 0 ? int.Parse(args[0]) : 2001, args.Length > 1 ? int.Parse(args[1]) : 1, args.Length > 2 ? int.Parse(args[2]) : 4);
            Console.WriteLine("Recorder server stand-in is listening.");
            string strLine;
            while ((strLine = Console.ReadLine()) != null)
                server.Send(strLine);
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
        }
    }
}
