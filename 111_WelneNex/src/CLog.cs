using MSILog;
using ZALMERIO;
using System;
using System.Collections.Generic;
using System.Linq;
using LanriLio;
namespace WelneNex
{
    internal class CLogPerIndex
    {
        static List<CLog> m_listLog = new List<CLog>();
        public class CLog
        {
            public clsLog m_Log;
            public string m_strName;
            public CLog(string strName)
            {
                m_strName = strName;
                m_Log = new clsLog(strName, false, 0);
            }
            public void Close()
            {
                m_Log.Close();
            }
        }
        public enum eType
        {
            CardToService,
            ServiceToCard,
            ServiceToClient,
            ClientToService,
        }
        /// <summary>
        /// Writes the packet text into a log file picked by its index kind: channel and buffer
        /// kinds go under Card\Card &lt;hex jumper&gt;\&lt;name&gt;\&lt;name&gt; &lt;index&gt;,
        /// Card goes under Card\Card &lt;index&gt;, and anything else goes at the top level.
        /// </summary>
        public static void AddLog(eType type, CMsgPacket packet)
        {
            string strName = "THW64\\THW_PerIndex\\";
            if (packet.m_Subject.Index.Name == "Channel"||
                packet.m_Subject.Index.Name == "WriteVoiceChannel" ||
                packet.m_Subject.Index.Name == "ReadDataChannel" ||
                packet.m_Subject.Index.Name == "WriteDataChannel" ||
                packet.m_Subject.Index.Name == "WrBuffer" ||
                packet.m_Subject.Index.Name == "RdBuffer")
            {
                strName += string.Format("Card\\Card {0}\\{1}\\{2} {3}", CGeneral.ConvertToHex(packet.m_iCardJumper), packet.m_Subject.Index.Name, packet.m_Subject.Index.Name, packet.m_iIndexValue);
            }
            else if (packet.m_Subject.Index.Name == "Card")
            {
                strName += string.Format("Card\\{0} {1}", packet.m_Subject.Index.Name, packet.m_iIndexValue);
            }
            else
            {
                strName += string.Format("{0} {1}", packet.m_Subject.Index.Name, packet.m_iIndexValue);
            }
            // One log object is kept per distinct path and reused on later calls; the static list
            // is not locked, so concurrent callers can add the same path twice.
            CLog log = m_listLog.FirstOrDefault(d => d.m_strName == strName);
            if (log == null)
            {
                log = new CLog(strName);
                m_listLog.Add(log);
            }
            log.m_Log.AddReportLog(DateTime.Now.ToString() + " " + type.ToString() + " " + packet.m_TextPacket, 1, 3);
        }
        /// <summary>
        /// Pads the outgoing directions with two spaces so they line up with the incoming names,
        /// which are two characters longer.
        /// </summary>
        private static string ConvertToString(eType type)
        {
            switch (type)
            {
                case eType.CardToService:
                    return type.ToString();
                case eType.ClientToService:
                    return type.ToString();
                case eType.ServiceToCard:
                    return type.ToString() + "  ";
                case eType.ServiceToClient:
                    return type.ToString() + "  ";
                default:
                    return "";
            }
        }
        public static void Close()
        {
            foreach (CLog item in m_listLog)
            {
                item.Close();
            }
        }
    }
}
