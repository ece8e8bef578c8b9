/*
 * Fills the three designer-built tab pages with user controls once the form loads. All three
 * controls get the same connection string. Only the control that matches the chosen mode gets the
 * where condition, and its tab is selected.
 */
using System;
using System.Windows.Forms;

namespace CyneRel
{
    public partial class FMain : Form
    {
        /// <summary>
        /// Only stores the arguments; the controls are built in FMain_Load, which the designer
        /// wires to the form's Load event.
        /// </summary>
        public FMain(string strConnctionString, string strWhereCondition, eType type)
        {
            InitializeComponent();

            m_strConnectionString   = strConnctionString;
            m_strWhere              = strWhereCondition;
            m_Type                  = type;
        }

        /// <summary>
        /// Picks which tab gets the filter and opens first.
        /// </summary>
        public enum eType
        {
            eCallInfo,
            eCallCenter,
        }

        #region member var

        private string m_strConnectionString = "";
        private string m_strWhere            = "";
        private eType m_Type         = eType.eCallInfo;

        #endregion

        private void FMain_Load(object sender, EventArgs e)
        {
            switch (m_Type)
            {
                // The call-center control gets the filter and the call-info control gets an empty
                // string; index 1 is the CallCenterMsg page.
                case eType.eCallCenter:
                ucCallInfo CallInfo = new ucCallInfo(m_strConnectionString, "");
                CallInfo.Dock = DockStyle.Fill;
                this.tPageOfflineCallInfo.Controls.Add(CallInfo);

                ucCallCenterMsg CallCenterMsg = new ucCallCenterMsg(m_strConnectionString, m_strWhere);
                CallCenterMsg.Dock = DockStyle.Fill;
                this.tPageCallCenter.Controls.Add(CallCenterMsg);

                // Takes only the connection string, so it is built the same way in both modes.
                ucNorvivexFrameWork NorvivexFrame = new ucNorvivexFrameWork(m_strConnectionString);
                NorvivexFrame.Dock = DockStyle.Fill;
                this.tPageNorvivexFRameWork.Controls.Add(NorvivexFrame);

                this.tCtrl.SelectedIndex = 1;
                break;

                // Mirror of the case above; index 0 is the OfflineCallInfo page.
                case eType.eCallInfo:
                
                ucCallInfo org_CallInfo = new ucCallInfo(m_strConnectionString, m_strWhere);
                org_CallInfo.Dock = DockStyle.Fill;
                this.tPageOfflineCallInfo.Controls.Add(org_CallInfo);

                ucCallCenterMsg org_CallCenterMsg = new ucCallCenterMsg(m_strConnectionString, "");
                org_CallCenterMsg.Dock = DockStyle.Fill;
                this.tPageCallCenter.Controls.Add(org_CallCenterMsg);

                ucNorvivexFrameWork org_NorvivexFrame = new ucNorvivexFrameWork(m_strConnectionString);
                org_NorvivexFrame.Dock = DockStyle.Fill;
                this.tPageNorvivexFRameWork.Controls.Add(org_NorvivexFrame);

                this.tCtrl.SelectedIndex = 0;
                break;
            }


        }
    }
}
