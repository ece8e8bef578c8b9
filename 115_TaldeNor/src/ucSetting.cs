/*
 * Shows one tab per recorder server read from the database, ahead of the designer's trailing add
 * tab. Each tab's Tag holds its server's id. The deleted and activation events of each server
 * control find their tab by that Tag, then remove it or swap its icon. Clicking the last tab
 * stores a new server and gives it a tab at the front.
 */
using MSIEncryption;
using BRADATEC;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using WinSCP;

namespace TaldeNor
{
    public partial class ucSetting : UserControl
    {
        string m_strConnectionString;
        public ucSetting(string strConnectionString)
        {
            InitializeComponent();
            m_strConnectionString = strConnectionString;

        }
        void LoadPage()
        {


            // Each server is inserted at index 0, so the add tab stays last and the servers appear
            // in reverse list order.
            List<ucRecorderServer> aucServers = clsSql.GetRecorServer(m_strConnectionString);

            for (int i = 0; i < aucServers.Count; i++)
            {
                aucServers[i].m_evtDeleted += UcSetting_m_evtDeleted;
                aucServers[i].m_evtSetActivate += UcSetting_m_evtSetActivate;

                // The tab text is the page count before inserting; with only the add tab present,
                // the first server's tab reads "1" and the next reads "2".
                tcRecorderServer.TabPages.Insert(0, tcRecorderServer.TabPages.Count.ToString());
                tcRecorderServer.TabPages[0].Controls.Add(aucServers[i]);
                tcRecorderServer.TabPages[0].Tag = aucServers[i].m_strId;
                //assign if active
                if (aucServers[i].HasActivePath())
                {
                    tcRecorderServer.TabPages[0].ImageKey = "Active.ico";
                }
                else
                {
                    tcRecorderServer.TabPages[0].ImageKey = "NotActive.ico";
                }

                tcRecorderServer.SelectedIndex = 0;


            }
        }

        private void UcSetting_m_evtSetActivate(string strId, bool bVal)
        {
            for (int i = 0; i < tcRecorderServer.TabPages.Count; i++)
            {
                // The Tag is lowercased before the comparison, but strId is used as passed, so ids
                // match only when strId is already lowercase.
                if (tcRecorderServer.TabPages[i].Tag.ToString().ToLower() == strId.ToString())
                {

                    if (bVal)
                        {
                        tcRecorderServer.TabPages[i].ImageKey = "Active.ico";
                    }
                    else
                    {
                        tcRecorderServer.TabPages[i].ImageKey = "NotActive.ico";
                    }
                    // Stops at the first matching tab.
                    return;
                }
            }
        }

        private void UcSetting_m_evtDeleted(string strId)
        {
            for (int i = 0; i < tcRecorderServer.TabPages.Count; i++)
            {
                if (tcRecorderServer.TabPages[i].Tag.ToString().ToLower() == strId.ToString())
                {
                    tcRecorderServer.TabPages.RemoveAt(i);
                    return;
                }
            }
        }

        private void ucSetting_Load(object sender, EventArgs e)
        {

            LoadPage();
        }

        private void tcRecorderServer_Click(object sender, EventArgs e)
        {
            // The add tab is always last because every server tab is inserted at index 0.
            if (tcRecorderServer.SelectedIndex == tcRecorderServer.TabPages.Count - 1)//last index
            {
                string strNewGuid = clsGeneralTools.CreateGuid();
                ucRecorderServer uc = new ucRecorderServer(m_strConnectionString
                      , 0
                      , strNewGuid
                      , "New Server"
                      , new List<ucRecorderServer.clsRecordServerPath>());
                // A tab is created only if the insert succeeds; the database id is then looked up
                // by the new GUID.
                if (clsSql.InsetRecordServer(m_strConnectionString, uc))
                {
                    uc.m_iId = clsSql.GetRecordeerServerId(m_strConnectionString, strNewGuid);
                    uc.m_evtDeleted += UcSetting_m_evtDeleted;
                    uc.m_evtSetActivate += UcSetting_m_evtSetActivate;
                    // Inserting at 0 and selecting that tab keeps the add tab last, so the next
                    // click on it adds another server.
                    tcRecorderServer.TabPages.Insert(0, tcRecorderServer.TabPages.Count.ToString());

                    tcRecorderServer.TabPages[0].Controls.Add(uc);
                    tcRecorderServer.TabPages[0].Tag = uc.m_strId;
                    tcRecorderServer.SelectedIndex = 0;

                }

            }

        }
    }
}
