/*
 * Edits the list of serial-port and TCP connections stored through clsCallCenterPhysicalLayer,
 * which holds one row per connection, and clsGeneralSetting, which holds one value per setting
 * key, record id and sequence. On load each stored row becomes a ucSerialPort or ucTcp control in
 * its own tab, and clicking the trailing tab of either tab control creates a new connection and
 * writes it at once. Save pushes every control's values back, writes a settings file from the same
 * two lists and, on success, sends a command over a static TCP client. Load from File rebuilds
 * both lists from that file. Replies from the TCP client that carry a port list are handed to
 * every serial-port control.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using BRADATEC;
using DraleDor;
using BRIREVEL;
using System.Threading;

namespace RalmeTro
{
    public partial class ucSetting : UserControl
    {
        public string m_strConnectionString = "";
        public string m_strNorvivexServerName = "";
        public clsGeneralSetting m_GeneralSetting;
        clsCallCenterPhysicalLayer m_CallCenterPhysicaLayer;
        /// <summary>
        /// Kept in step with the tabs: every control added to a tab is also added here, and Save
        /// and the settings file walk only these two lists.
        /// </summary>
        List<ucSerialPort> m_arrSerialPort = new List<ucSerialPort>();
        List<ucTcp> m_arrTcp = new List<ucTcp>();
        /// <summary>
        /// Static and replaced by each new ucSetting, so every instance and the static send helpers
        /// share whichever client was built last.
        /// </summary>
        public static BRIREVEL.clsTcpClient m_TcpClient;

        public delegate void SendGetPortsHandler();
        public static event SendGetPortsHandler m_eventSendGetPorts;
        /// <summary>
        /// Copies the event before testing it so that a handler removed between the test and the
        /// call cannot leave a null to invoke; each constructor adds one more OnSendGetPorts, so
        /// with two instances built, one raise sends GetPorts? twice.
        /// </summary>
        public static void RaisedSendGetPort()
        {
            SendGetPortsHandler h = m_eventSendGetPorts; //copy to minimize race condition
            if (h != null)
            {
                h();
            }
        }
        public static void OnSendGetPorts()
        {
            SendGetPorts();
        }
        /// <summary>
        /// Blocks the calling thread for 800 ms before and after the send, about 1.6 s in all; when
        /// reached from a button handler the UI is frozen for that time.
        /// </summary>
        private static void SendTcpCommand(string strCommand)
        {
            Thread.Sleep(800);
            m_TcpClient.SendMsg(strCommand);
            Thread.Sleep(800);
        }
        private static void SendUpdateSetting()
        {
            SendTcpCommand("UpdateSetting!");
        }
        private static void SendGetPorts()
        {
            SendTcpCommand("GetPorts?");
        }
        /// <summary>
        /// Only messages containing PORTS: are handled, and all others are ignored; Replace strips
        /// every occurrence of the marker, so PORTS:X yields X, which is passed to each serial-port
        /// control.
        /// </summary>
        private void m_TcpClient_Rec(string strMsg)
        {
            if (strMsg.Contains("PORTS:") == true)
            {
                for (int j = 0; j < m_arrSerialPort.Count; j++)
                {
                    m_arrSerialPort[j].OnSetPortList(strMsg.Replace("PORTS:",""));
                }
            }
        }
        /// <summary>
        /// The server name comes from one general setting and the client is built for port 2023;
        /// the receive handler and the static event subscription are both attached here, once per
        /// instance.
        /// </summary>
        public ucSetting(string strConnectionString)
        {
            InitializeComponent();
            this.m_strConnectionString = strConnectionString;
            m_GeneralSetting = new clsGeneralSetting(strConnectionString);
            m_CallCenterPhysicaLayer = new clsCallCenterPhysicalLayer(strConnectionString);
            m_strNorvivexServerName = m_GeneralSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);
            m_TcpClient = new BRIREVEL.clsTcpClient(m_strNorvivexServerName, 2023, "norvivex", false);
            m_TcpClient.m_eventReceived+=new BRIREVEL.clsTcpClient.RecHandler(m_TcpClient_Rec);
            m_eventSendGetPorts += new SendGetPortsHandler(OnSendGetPorts);
        }
        /// <summary>
        /// Each row is inserted at tab index 0, so the last row read ends up first and the
        /// designer's empty tab stays last, where the click handlers use it to add connections. Tab
        /// numbers use the row index across both types: rows Serial, Tcp, Serial give SerialPort1,
        /// Tcp2, SerialPort3.
        /// </summary>
        private void LoadPage()
        {
            Collection<clsCallCenterPhysicalLayer.clsRow> arrPhysicalLayer = new Collection<clsCallCenterPhysicalLayer.clsRow>();
            arrPhysicalLayer = m_CallCenterPhysicaLayer.GetTable();
            // One counter for all rows, passed by ref to every lookup; the value handed to each
            // control is whatever the lookups have left in it so far, not a per-row count.
            int iNbError = 0;
            for (int i = 0; i < arrPhysicalLayer.Count; i++)
            {
                // Any row type other than SerialPort, including TcpIp, is shown as a TCP
                // connection.
                if (arrPhysicalLayer[i].m_strType == "SerialPort")
                {
                    string strComputerName = arrPhysicalLayer[i].m_strComputerName;

                    string strPortName = arrPhysicalLayer[i].m_strPort;
                    int iIsActive = m_GeneralSetting.GetIntValue("f3ee8ae4-c905-4cce-89b7-a13f806b5d43", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iBaudRate = m_GeneralSetting.GetIntValue("572be68c-e540-4f19-9555-ab310297a0b3", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iParity = m_GeneralSetting.GetIntValue("950939d4-da2b-41c0-9f68-56d6837cca45", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iDataBit = m_GeneralSetting.GetIntValue("7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iStopBit = m_GeneralSetting.GetIntValue("77e505f8-b8c3-4306-89be-f0dfff67d649", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iHandShake = m_GeneralSetting.GetIntValue("67589098-c9a5-449d-a22f-c956f387dd2c", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iDtr = m_GeneralSetting.GetIntValue("99f02f49-500d-4d2b-9a03-88d272b7e8f4", arrPhysicalLayer[i].m_strId, ref iNbError);
                    int iRts = m_GeneralSetting.GetIntValue("464e5f23-b5ae-41f4-aa55-f6df71e8f149C", arrPhysicalLayer[i].m_strId, ref iNbError);

                    tcSerialPort.TabPages.Insert(0, "SerialPort" + (i + 1).ToString());
                    ucSerialPort u = new ucSerialPort(strComputerName, iIsActive == 1, arrPhysicalLayer[i].m_strId, iNbError, strPortName, iBaudRate, iDataBit, iHandShake, iParity, iStopBit, iRts, iDtr);
                    
                    tcSerialPort.TabPages[0].Controls.Add(u);
                    m_arrSerialPort.Add(u);
                    tcSerialPort.SelectedIndex = 0;
                }
                else
                {
                    string strComputerName = arrPhysicalLayer[i].m_strComputerName;
                    
                    // For TCP rows the physical-layer port column holds the server IP; the TCP
                    // port number comes from a general setting and is turned into text for the
                    // control.
                    string strIP = arrPhysicalLayer[i].m_strPort; 
                    int iIsActive = m_GeneralSetting.GetIntValue("f878b3b0-d4c4-4ec4-9d56-3c521e2ee6d5", arrPhysicalLayer[i].m_strId, ref iNbError);
                    string strPort = m_GeneralSetting.GetIntValue("8550bf24-628a-424e-b763-570ff662b617", arrPhysicalLayer[i].m_strId, ref iNbError).ToString();
                    string strPassword = m_GeneralSetting.GetStrValue_WithoutEncription("164956ae-7302-496b-90b1-093defa2c551", arrPhysicalLayer[i].m_strId, ref iNbError).ToString();
                    
                    tcTcp.TabPages.Insert(0, "Tcp" + (i + 1));
                    // iNbError goes into the ucTcp sequence parameter, which Save later uses
                    // together with the record id to address each setting.
                    ucTcp u = new ucTcp(strComputerName, iIsActive == 1, iNbError, arrPhysicalLayer[i].m_strId,  strIP, strPort, strPassword);
                    
                    tcTcp.TabPages[0].Controls.Add(u);
                    m_arrTcp.Add(u);
                    tcTcp.SelectedIndex = 0;
                }
            }
        }
       

        private string GetConfigFileTarget()
        {
            string strFilePath = "";
            return strFilePath;
        }

        private void ucSetting_Load(object sender, EventArgs e)
        {
            LoadPage();
        }

        /// <summary>
        /// Acts only when the tab selected after the click is the last one, the placeholder tab.
        /// The new control gets a fresh GUID as its record id and the sequence from GetLastSequence
        /// for the key also read into iBaudRate, and it starts with the same values
        /// AdducSerialPortInSql writes (19200, 8, 2, 2, 1, 1, 1).
        /// </summary>
        private void tcSerialPort_Click(object sender, EventArgs e)
        {
            if (tcSerialPort.SelectedIndex == tcSerialPort.TabPages.Count - 1)
            {
                string strComputerName = m_GeneralSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);
                int iSequenceToGive = m_GeneralSetting.GetLastSequence("572be68c-e540-4f19-9555-ab310297a0b3");
                ucSerialPort u = new ucSerialPort(strComputerName, true, BRADATEC.clsGeneralTools.CreateGuid(), iSequenceToGive, "", 19200, 8, 2, 2, 1, 1, 1);
                m_arrSerialPort.Add(u);
                // The control is shown first and then written, so its rows exist before any Save,
                // whose Update calls need them.
                AdducSerialPortInUI(u);
                AdducSerialPortInSql(u);
            }
        }

        private void AdducSerialPortInUI(ucSerialPort s)
        {
            // Inserting at index 0 keeps the placeholder tab last.
            tcSerialPort.TabPages.Insert(0, "SerialPort");
            tcSerialPort.TabPages[0].Controls.Add(s);
            tcSerialPort.SelectedIndex = 0;
        }

        private void ClearucSerialPortUI()
        {
            // Removes tabs from the front until only one remains; since every add inserts at 0,
            // the remaining tab is the placeholder.
            while (tcSerialPort.TabPages.Count > 1)
            {
                tcSerialPort.TabPages.RemoveAt(0);
            }
        }

        /// <summary>
        /// Upserts the physical-layer row, then writes fixed starting values for every serial
        /// setting under the control's record id and sequence; the values the control holds reach
        /// the settings only through Save.
        /// </summary>
        private void AdducSerialPortInSql(ucSerialPort s)
        {
            m_CallCenterPhysicaLayer.IfExistUpdateElseInsert(s.m_strRecordId, "SerialPort", s.GetPortName(), s.GetComputerName());

            m_GeneralSetting.IfExistUpdateElseInsertIntValue("f3ee8ae4-c905-4cce-89b7-a13f806b5d43", 1, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("572be68c-e540-4f19-9555-ab310297a0b3", 19200, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72", 8, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("67589098-c9a5-449d-a22f-c956f387dd2c", 2, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("950939d4-da2b-41c0-9f68-56d6837cca45", 2, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("77e505f8-b8c3-4306-89be-f0dfff67d649", 1, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("99f02f49-500d-4d2b-9a03-88d272b7e8f4", 1, s.m_strRecordId, s.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("464e5f23-b5ae-41f4-aa55-f6df71e8f149C", 1, s.m_strRecordId, s.m_iSequence);
        }

        /// <summary>
        /// Same placeholder-tab rule as the serial handler, with the sequence taken for the key
        /// that holds the TCP port.
        /// </summary>
        private void tcTcp_Click(object sender, EventArgs e)
        {
            if (tcTcp.SelectedIndex == tcTcp.TabPages.Count - 1)
            {
                string strComputerName = m_GeneralSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);
                int iSequenceToGive = m_GeneralSetting.GetLastSequence("8550bf24-628a-424e-b763-570ff662b617");
                ucTcp u = new ucTcp(strComputerName, true, iSequenceToGive, "", "", "2300", "PCCSMDR");
                // The constructor gets an empty record id, so the GUID is assigned here, before
                // the control is listed or written.
                u.m_strRecordId=BRADATEC.clsGeneralTools.CreateGuid();
                m_arrTcp.Add(u);
                AdducTcpInUI(u);
                AdducTcpInSql(u);
            }
        }

        private void AdducTcpInUI(ucTcp t)
        {
            tcTcp.TabPages.Insert(0, "Tcp");
            tcTcp.TabPages[0].Controls.Add(t);
            tcTcp.SelectedIndex = 0;
        }

        private void ClearucTcpUI()
        {
            while (tcTcp.TabPages.Count > 1)
            {
                tcTcp.TabPages.RemoveAt(0);
            }
        }

        /// <summary>
        /// LoadPage reads the row type TcpIp back as a TCP row; the active flag, port and password
        /// written here are starting values that Save replaces with the control's own.
        /// </summary>
        private void AdducTcpInSql(ucTcp t)
        {
            m_CallCenterPhysicaLayer.IfExistUpdateElseInsert(t.m_strRecordId, "TcpIp", t.GetServerIP(), t.GetComputerName());

            m_GeneralSetting.IfExistUpdateElseInsertIntValue("f878b3b0-d4c4-4ec4-9d56-3c521e2ee6d5", 1, t.m_strRecordId, t.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertIntValue("8550bf24-628a-424e-b763-570ff662b617", 10, t.m_strRecordId, t.m_iSequence);
            m_GeneralSetting.IfExistUpdateElseInsertStrValue_WithoutEncription("164956ae-7302-496b-90b1-093defa2c551", "1", t.m_strRecordId, t.m_iSequence);
        }

        /// <summary>
        /// &amp;= does not short-circuit, so every update runs even after one fails, and bRes ends
        /// true only if all of them return true; for example, true, false, true gives false. The
        /// Update calls rely on the rows written when each connection was added.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            bool bRes = true;
            for (int i = 0; i < this.m_arrTcp.Count; i++)
            {
                bRes &= m_CallCenterPhysicaLayer.Update(m_arrTcp[i].m_strRecordId, m_arrTcp[i].GetServerIP(), m_arrTcp[i].GetComputerName());

                bRes &= m_GeneralSetting.UpdateIntValue("f878b3b0-d4c4-4ec4-9d56-3c521e2ee6d5", m_arrTcp[i].GetIsActive(), m_arrTcp[i].m_strRecordId, m_arrTcp[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("8550bf24-628a-424e-b763-570ff662b617", m_arrTcp[i].GetPort(), m_arrTcp[i].m_strRecordId, m_arrTcp[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateStrValue_WithoutEncription("164956ae-7302-496b-90b1-093defa2c551", m_arrTcp[i].GetPassword(), m_arrTcp[i].m_strRecordId, m_arrTcp[i].m_iSequence);
            }

            for (int i = 0; i < m_arrSerialPort.Count; i++)
            {
                bRes &= m_CallCenterPhysicaLayer.Update(m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].GetPortName(), m_arrSerialPort[i].GetComputerName());

                bRes &= m_GeneralSetting.UpdateIntValue("f3ee8ae4-c905-4cce-89b7-a13f806b5d43", m_arrSerialPort[i].GetIsActive(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("572be68c-e540-4f19-9555-ab310297a0b3", m_arrSerialPort[i].GetBaudRate(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72", m_arrSerialPort[i].GetDataBit(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("77e505f8-b8c3-4306-89be-f0dfff67d649", m_arrSerialPort[i].GetStopBit(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("67589098-c9a5-449d-a22f-c956f387dd2c", m_arrSerialPort[i].GetHandShake(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("950939d4-da2b-41c0-9f68-56d6837cca45", m_arrSerialPort[i].GetParity(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("99f02f49-500d-4d2b-9a03-88d272b7e8f4", m_arrSerialPort[i].GetDtr(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
                bRes &= m_GeneralSetting.UpdateIntValue("464e5f23-b5ae-41f4-aa55-f6df71e8f149C", m_arrSerialPort[i].GetRts(), m_arrSerialPort[i].m_strRecordId, m_arrSerialPort[i].m_iSequence);
            }
            // The settings file is written whatever bRes is, and before the result is shown.
            clsFileSetting.CreateSettingFile(GetConfigFileTarget(), m_arrSerialPort, m_arrTcp);
            if (bRes == true)
            {
                MessageBox.Show("Update successfully.");
                // Sent only after a fully successful save, and only once the message box is
                // closed; it blocks for about 1.6 s.
                SendUpdateSetting();
            }
            else
            {
                MessageBox.Show("Error in update.");
            }
        }

        private void btnLoadFromFile_Click(object sender, EventArgs e)
        {
            // Both lists are emptied before being passed by ref for LoadSettingFile to fill, and
            // the tabs are cleared down to the placeholder.
            m_arrSerialPort.Clear();
            m_arrTcp.Clear();
            ClearucTcpUI();
            ClearucSerialPortUI();
            clsFileSetting.LoadSettingFile(GetConfigFileTarget(), ref m_arrSerialPort, ref m_arrTcp);

            // Each loaded control is inserted at tab 0, so the tabs show in reverse list order,
            // and each is upserted so that Save finds its rows.
            for (int i = 0; i < m_arrSerialPort.Count; i++)
            {
                this.AdducSerialPortInUI(m_arrSerialPort[i]);
                AdducSerialPortInSql(m_arrSerialPort[i]);
            }
            for (int i = 0; i < m_arrTcp.Count; i++)
            {
                AdducTcpInUI(m_arrTcp[i]);
                AdducTcpInSql(m_arrTcp[i]);
            }
        }
    }
}
