using LanriLio;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using static LanriLio.CXmlShortcut;
using SubjectXmlDoc = LanriLio.CXmlStructure.SubjectXmlDoc;

namespace RenraDex
{
    /// <summary>
    /// The recorder tester: the shortcut bar over one ucServer for the recorder service.
    /// Arguments: [server] [message port] [information port] [password]; the defaults are this
    /// machine and the service's own defaults.
    /// </summary>
    public class frmMain : Form
    {
        public static SubjectXmlDoc m_XmlGroupSubjects = new SubjectXmlDoc();
        public ucServer m_ucServer;
        private readonly ucShortCut m_ucShortCut = new ucShortCut { Dock = DockStyle.Top };
        private List<string> m_listRecordedPacket;

        [STAThread]
        public static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            string strLog = "";
            if (!CMsgXmlReader.Read(ref strLog, ref m_XmlGroupSubjects))
                MessageBox.Show(strLog);
            Application.Run(new frmMain(args.Length > 0 ? args[0] : "127.0.0.1", args.Length > 1 ? Convert.ToInt32(args[1]) : 2026,
                args.Length > 2 ? Convert.ToInt32(args[2]) : 2027, args.Length > 3 ? args[3] : "telsa"));
        }

        public static string GetLogDate(DateTime dt)
        {
            return dt.ToString("yyyy/MM/dd HH:mm:ss.fff");
        }

        public frmMain(string strServer, int iMessagePort, int iInfoPort, string strPassword)
        {
            Text = "RenraDexTester - " + strServer;
            Size = new Size(1000, 700);
            m_ucServer = new ucServer(m_XmlGroupSubjects, strServer, iMessagePort, iInfoPort, strPassword);
            MenuStrip menu = new MenuStrip();
            ToolStripMenuItem tools = new ToolStripMenuItem("Tools");
            tools.DropDownItems.Add("SQL Log Search", null, (s, e) => SqlLogSearch());
            menu.Items.Add(tools);
            Controls.Add(m_ucServer);
            Controls.Add(m_ucShortCut);
            Controls.Add(menu);
            MainMenuStrip = menu;
            m_ucShortCut.m_evtSimpleClick += sh => RunPackets(sh.SimplePacketList);
            m_ucShortCut.m_evtOnClick += sh => RunPackets(sh.OnPacketList);
            m_ucShortCut.m_evtOffClick += sh => RunPackets(sh.OffPacketList);
            m_ucShortCut.m_evtPacketRecord += PacketRecord;
            Load += (s, e) =>
            {
                m_ucServer.Start();
                m_ucServer.m_tcp.m_eventSent += strMsg => m_listRecordedPacket?.Add(strMsg.TrimEnd());
            };
            FormClosing += (s, e) => m_ucServer.Stop();
        }

        /// <summary>
        /// Sends a shortcut's packets in order on a worker thread; "DELAY(ms)" waits between them.
        /// </summary>
        private void RunPackets(List<PacketModel> list)
        {
            new Thread(() =>
            {
                foreach (PacketModel p in list)
                {
                    if (p.Packet.StartsWith("DELAY"))
                        Thread.Sleep(Convert.ToInt32(p.Packet.Replace("DELAY", "").Replace("(", "").Replace(")", "")));
                    else
                        m_ucServer.m_tcp.SendMsg(p.Packet);
                }
            }) { IsBackground = true }.Start();
        }

        /// <summary>
        /// Between start and stop every packet sent to the service is kept; at stop they become
        /// the shortcut's packet list.
        /// </summary>
        private void PacketRecord(GroupModel g, ShortcutModel sh, ucShortCut.enmShortcutPacketType t, bool bStartRecord)
        {
            if (bStartRecord)
                m_listRecordedPacket = new List<string>();
            else if (m_listRecordedPacket != null)
            {
                m_ucShortCut.CreatePacketList(g, sh, t, m_listRecordedPacket);
                m_listRecordedPacket = null;
            }
        }

        /// <summary>
        /// Runs the query built by frmSqlLogSearch on the database that the service logs its
        /// packets to, and lists the rows.
        /// </summary>
        private void SqlLogSearch()
        {
            frmSqlLogSearch f = new frmSqlLogSearch(m_XmlGroupSubjects, m_ucServer.m_strServer);
            f.ShowDialog();
            if (f.m_strSearchQuery.Length == 0) return;
            DataTable dt = new DataTable();
            try
            {
                new SqlDataAdapter(f.m_strSearchQuery, new ZendeZa.clsXmlSearch().GetLastConnectionString()).Fill(dt);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return;
            }
            Form frm = new Form { Text = "SQL Log - " + dt.Rows.Count + " rows", Size = new Size(900, 500) };
            frm.Controls.Add(new DataGridView { Dock = DockStyle.Fill, DataSource = dt, ReadOnly = true });
            frm.Show();
        }
    }
}
