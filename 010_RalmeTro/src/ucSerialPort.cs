/*
 * User control for one serial-port setting: the constructor fills its fields from stored values,
 * the getters read them back in the same encoding, and a pipe-separated port list fills a
 * drop-down whose choice is copied into the port name. The settings panel is disabled while Is
 * Active is unchecked.
 */
using System;
using System.Windows.Forms;

namespace RalmeTro
{
    public partial class ucSerialPort : UserControl
    {
        private delegate void SetPortListHandler(string strPortList);
        private SetPortListHandler m_eventSetPortList;
        
        public int m_iSequence = 0;
        public string m_strRecordId = "";
        /// <summary>
        /// The SelectedIndex assignments throw if a stored index falls outside the lists set in
        /// InitializeComponent, e.g. stop bit 4 when only 0 to 3 exist. panel1.Enabled is set
        /// directly because assigning an unchanged Checked value raises no CheckedChanged.
        /// </summary>
        public ucSerialPort(string strComputerName, bool bIsActive,string strRecordId,int iSequence, string strPortName,int iBaudRate,int iDataBit,int iHandshake,int iParity,int iStopBit,int iRts,int iDtr)
        {
            InitializeComponent();
            
            this.txtBoxComputer.Text = strComputerName;
            this.txtBoxPortName.Text = strPortName;
            this.m_iSequence = iSequence;
            this.m_strRecordId = strRecordId;
            this.cmbBoxBoudRate.Text = iBaudRate .ToString();
            this.cmbBoxDataBit.Text = iDataBit.ToString();
            this.cmbBoxHandShake.SelectedIndex = iHandshake;
            this.cmbBoxParity.SelectedIndex = iParity;
            this.cmbBoxStopBit.SelectedIndex = iStopBit;
            this.chBoxRts.Checked = iRts== 1;
            this.chBoxDtr.Checked = iDtr == 1;
            this.chBoxIsActive.Checked = bIsActive;
            this.panel1.Enabled = this.chBoxIsActive.Checked;
            this.m_eventSetPortList += new SetPortListHandler(OnSetPortList);
        }

        /// <summary>
        /// From another thread it re-invokes itself on the control's thread. The list is split on
        /// '|' and the entry equal to the port name, ignoring case, is selected: "COM1|COM3" with
        /// name com3 selects index 1. With no match index 0 is chosen, and since
        /// SelectedIndexChanged copies the selection into the port name box, the name becomes the
        /// first entry.
        /// </summary>
        public void OnSetPortList(string strPortList)
        {
            if (this.cmbBoxPortList.InvokeRequired)
            {
                SetPortListHandler d = new SetPortListHandler(this.OnSetPortList);
                this.cmbBoxPortList.Invoke(d, new object[] { strPortList });
            }
            else
            {
                string[] arrStrPorts = strPortList.Split(new Char[] { '|' });
                this.cmbBoxPortList.Items.Clear();
                int iCounter = 0;
                for (int i = 0; i < arrStrPorts.Length; i++)
                {
                    this.cmbBoxPortList.Items.Add(arrStrPorts[i]);
                    if (arrStrPorts[i].ToLower() == txtBoxPortName.Text.ToLower())
                    {
                        iCounter = i;
                    }
                }
                this.cmbBoxPortList.SelectedIndex = iCounter;
            }
        }


        public string GetComputerName()
        {
            return this.txtBoxComputer.Text;
        }
        public string GetPortName()
        {
            return this.txtBoxPortName.Text;
        }
        /// <summary>
        /// Throws FormatException when the combo text is not a whole number, which makes
        /// CreateSettingFile return false.
        /// </summary>
        public int GetBaudRate()
        {
            return Convert.ToInt32(this.cmbBoxBoudRate.Text);
        }
        public int GetDataBit()
        {
            return Convert.ToInt32(this.cmbBoxDataBit.Text);
        }
        public int GetStopBit()
        {
            return this.cmbBoxStopBit.SelectedIndex;
        }
        public int GetHandShake()
        {
            return this.cmbBoxHandShake.SelectedIndex;
        }
        public int GetParity()
        {
            return this.cmbBoxParity.SelectedIndex;
        }
        /// <summary>
        /// Returns 1 when checked, else 0, matching the constructor's iRts == 1 test so the value
        /// survives a save and load.
        /// </summary>
        public int GetRts()
        {
            return this.chBoxRts.Checked?1:0;
        }
        public int GetDtr()
        {
            return this.chBoxDtr.Checked ? 1 : 0;
        }
        public int GetIsActive()
        {
            return this.chBoxIsActive.Checked ? 1 : 0;
        }
        private void chBoxIsActive_CheckedChanged(object sender, EventArgs e)
        {
            this.panel1.Enabled = this.chBoxIsActive.Checked;
        }

        private void cmbBoxPortList_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.txtBoxPortName.Text = cmbBoxPortList.Text;
            
        }

        /// <summary>
        /// Repeats the ucSetting.RaisedSendGetPort call made on Load, so the port list can be asked
        /// for again.
        /// </summary>
        private void btnRefreshComList_Click(object sender, EventArgs e)
        {
            ucSetting.RaisedSendGetPort();
        }

        private void ucSerialPort_Load(object sender, EventArgs e)
        {
            ucSetting.RaisedSendGetPort();
        }
    }
}
