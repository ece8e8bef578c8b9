/*
 * Shows a small borderless, always-on-top popup for one call: channel or extension info, up to
 * four typed numbers, a phonebook match, a call-type icon, a background color and an elapsed-time
 * counter. The owner fills it through the public Set* methods and InitOnlinePlay. Its buttons open
 * the company-person editor or an information window, and that window's requests are passed out
 * through this form's own events. Two timers run while it is open: one advances the duration every
 * second from Load, the other closes the popup once the recording path set by InitOnlinePlay no
 * longer exists. On closing it releases its controls and reports itself through m_evtCloseWin.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CydeLin;
using static LanriLio.CTFConst.CDataNameOfSubject;


namespace BrabeZa
{
    public partial class frmPopup : Form
    {
        public delegate void delCloseWin(frmPopup f);
        public delegate void delShowFacturs(int iCompanyPersonId);
        public delegate void delShowFinancialDocuments(int iCompanyPerson);
        public delegate void delShowInteraction(int iCompanyPersonId);
        public delegate void delShowRecords(string strWhere, bool bInCurrentMonth);

        /// <summary>
        /// These are raised only when the frmInformation window asks for them, and each relay
        /// handler checks for subscribers first.
        /// </summary>
        public event delShowRecords m_evtShowRecords;
        public event delShowFacturs m_evtShowFacturs;
        public event delShowFinancialDocuments m_evtShowFinancialDocuments;
        public event delShowInteraction m_evtShowInteraction;
        public event delCloseWin m_evtCloseWin;

        /// <summary>
        /// Set by the channel overload of SetGeneralInfo; the call center overload sets
        /// m_strCallCenterTF_Id, m_strCo and m_strExt instead.
        /// </summary>
        public string m_strRecordServerTF_Id = "";
        public ulong m_iCardNum = 0;
        public int m_iChannelNum = 0;

        string m_strFileName = "";
        string m_strchannelName = "";
        string m_strFullFilePath = "";

        public string m_strCallCenterTF_Id = "";

        public string m_strCo = "";
        public string m_strExt = "";

        /// <summary>
        /// The four number labels in display order; SetNumber claims them first-come, one per
        /// number type.
        /// </summary>
        private List<Label> m_listNumber = new List<Label>();
        

        
        /// <summary>
        /// Filled by SetPhoneBook on a match and read by the information and edit buttons.
        /// </summary>
        bool m_bHasPhoneBook = false;
        int m_iPhoneBookId = 0;
        string m_strPhonebookName = "";

        /// <summary>
        /// How many number labels have been claimed so far; it stops at 4.
        /// </summary>
        int iNumberCounter = 0;
        /// <summary>
        /// Elapsed-time parts, advanced by timerDuration_Tick.
        /// </summary>
        int iSec = 0;
        int iMin = 0;
        int iHour = 0;

        public frmPopup()
        {
            InitializeComponent();


            // Tags start as empty strings so SetNumber's Tag.ToString() lookup has a value on
            // every label, even before it is claimed.
            lblNumber1.Tag = "";
            lblNumber2.Tag = "";
            lblNumber3.Tag = "";
            lblNumber4.Tag = "";

            m_listNumber.Add(lblNumber1);
            m_listNumber.Add(lblNumber2);
            m_listNumber.Add(lblNumber3);
            m_listNumber.Add(lblNumber4);
        }

        public void SetPosition(Point p)
        {
            Location = p;
        }

        public Point GetPsition()
        {
            return new Point(Location.X, Location.Y);
        }

        /// <summary>
        /// Splits a channel name of the form "left:right" across two labels. For example, "Line A:
        /// Trunk 2" shows "Line A" and "Trunk 2". A name with no colon, or with more than one such
        /// as "a:b:c", goes whole into the first label and the second label is hidden.
        /// </summary>
        public void SetGeneralInfo(ulong iCard, int iChannel, string strRecordServerTF_Id, string strChannelName)
        {
            if(strChannelName.Contains(":"))
            {
                string[] strTmp = strChannelName.Split(':');
                if (strTmp.Length == 2)
                {
                    lblChannelName1.Text = strTmp[0].Trim();
                    lblChannelName2.Text = strTmp[1].Trim();
                    lblChannelName2.Visible = true;
                }
                else
                {
                    lblChannelName1.Text = strChannelName;
                    lblChannelName2.Visible = false;
                }

            }
            else
            {
                lblChannelName1.Text = strChannelName;
                lblChannelName2.Visible = false;
            }
            

            m_strRecordServerTF_Id = strRecordServerTF_Id;
            m_iCardNum = iCard;
            m_iChannelNum = iChannel;
            m_strchannelName = strChannelName;

            // DoEvents pumps pending window messages so the new text paints at once.
            Application.DoEvents();
        }

        /// <summary>
        /// Call center variant: the labels become "Co: x" and "Ext: y", and no splitting is done.
        /// </summary>
        public void SetGeneralInfo(string strCo, string strExt, string strCallCenterTF_Id, string strCallCenterName)
        {
            lblChannelName1.Text = "Co: " + strCo;
            lblChannelName2.Text = "Ext: " + strExt;
            m_strCallCenterTF_Id = strCallCenterTF_Id;
            m_strCo = strCo;
            m_strExt = strExt;

            Application.DoEvents();
        }

        public void SetFileName(string strFileName)
        {
            m_strFileName = strFileName;
        }

        /// <summary>
        /// The designer places all five icons at the same spot, so each case shows at most one. The
        /// miss icon serves MissedByErp, MissOutgoingCall, Rejected and Missed alike, and None
        /// hides all of them. A value that matches no case leaves the icons as they were.
        /// </summary>
        public void SetCallType(int iTypeValue)
        {
            switch(iTypeValue)
            {
                case (int)CCallWindow.CCallType.MissedByErp:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = true;
                    picBoxVoice.Visible = false;
                    break;

                case (int)CCallWindow.CCallType.Manual:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = true;
                    picBoxMiss.Visible = false;
                    picBoxVoice.Visible = false;
                    break;

                case (int)CCallWindow.CCallType.MissOutgoingCall:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = true;
                    picBoxVoice.Visible = false;
                    break;
                    
                case (int)CCallWindow.CCallType.None:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = false;
                    picBoxVoice.Visible = false;
                    break;

                case (int)CCallWindow.CCallType.OutgoingCall:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = true;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = false;
                    picBoxVoice.Visible = false;
                    break;

                case (int)CCallWindow.CCallType.Rejected:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = true;
                    picBoxVoice.Visible = false;
                    break;

                case (int)CCallWindow.CCallType.Missed:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = true;
                    picBoxVoice.Visible = false;
                    break;

                case (int)CCallWindow.CCallType.Record:
                    picBoxIncoming.Visible = false;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = false;
                    picBoxVoice.Visible = true;
                    break;

                case (int)CCallWindow.CCallType.IncomingCall:
                    picBoxIncoming.Visible = true;
                    picBoxOutgoing.Visible = false;
                    picBoxUser.Visible = false;
                    picBoxMiss.Visible = false;
                    picBoxVoice.Visible = false;
                    break;
            }
        }

        /// <summary>
        /// The main panel color comes from CCallWindow.CColor. The thin strip along the bottom edge
        /// turns salmon only for Red; otherwise it takes the panel color and blends in.
        /// </summary>
        public void SetColor(int iColorValue)
        {
            
            pnlMain.BackColor = CCallWindow.CColor.GetColor(iColorValue);
            if (iColorValue == (int)CCallWindow.CCallColor.Red)
            {
                pnlMisscall.BackColor = Color.Salmon;
            }
            else
            {
                pnlMisscall.BackColor = pnlMain.BackColor;
            }
        }

        /// <summary>
        /// Closing here runs frmPopup_FormClosing, the same as the close button.
        /// </summary>
        public void SetStopSaveCentralizer()
        {
            Close();
        }

        /// <summary>
        /// Reuses the label already tagged with this type, or else claims the next free one; once
        /// all four are claimed, a new type is dropped silently. For example,
        /// SetNumber("Mobile","123") on a fresh form claims lblNumber1 and shows "Mobile : 123",
        /// and a later "Mobile" call overwrites that same label.
        /// </summary>
        public void SetNumber(string strType, string strValue)
        {
            string strData = strType + " : " + strValue;

            Label lbl = m_listNumber.FirstOrDefault(d => d.Tag.ToString() == strType);

            if (lbl == null)
            {
                if (iNumberCounter < 4)
                {
                    lbl = m_listNumber[iNumberCounter];
                    iNumberCounter++;
                }
            }

            if (lbl == null)
            {
                return;
            }

            lbl.Tag = strType;
            lbl.Visible = true;
            lbl.Text = strData;

            Application.DoEvents();
        }

        /// <summary>
        /// A match needs a percent other than "0" and a non-empty name; it enables edit and
        /// disables new, and a non-match does the reverse. A non-match leaves any earlier stored id
        /// and name as they were. Convert.ToInt32 throws on a non-numeric id. Example text: "85%
        /// Customer : Name".
        /// </summary>
        public void SetPhoneBook(string strId, string strName, string strPercent, string strType)
        {
            lblPhoneBook.Text = "";
            Application.DoEvents();

            if (strPercent != "0" && strName.Length > 0)
            {
                m_bHasPhoneBook = true;
                m_iPhoneBookId = Convert.ToInt32(strId);
                m_strPhonebookName = strName;
                lblPhoneBook.Text = (strPercent + "% " + strType + " : " + strName);
                this.btnEditCompanyPerson.Enabled = true;
                this.btnNewCompanyPerson.Enabled = false;
            }
            else
            {
                this.btnEditCompanyPerson.Enabled = false;
                this.btnNewCompanyPerson.Enabled = true;
            }

            Application.DoEvents();

        }

        /// <summary>
        /// A non-empty path marks the player as authenticated and loads that file. The watched path
        /// swaps the file's parent folder for a sibling "Record-0", so "D:\Rec\Record-3\a.wav"
        /// becomes "D:\Rec\Record-0\a.wav". An empty path leaves m_strFullFilePath unchanged.
        /// </summary>
        public void InitOnlinePlay(string strServerName, string strUserName, string strPassword, string strFullFilePath)
        {
            ucOnlinePlay1.InitServerInfo(strServerName, strUserName, strPassword);

            if (strFullFilePath.Length > 0)
            {
                ucOnlinePlay1.IsAuthenticated(true);
                m_strFullFilePath = Path.GetDirectoryName(Path.GetDirectoryName(strFullFilePath)) + "\\Record-0\\" + Path.GetFileName(strFullFilePath);
                
                ucOnlinePlay1.LoadFile(strFullFilePath, 0);
            }
            else
            {
                ucOnlinePlay1.IsAuthenticated(false);
            }
        }

        /// <summary>
        /// The duration count starts here on Load, not at construction.
        /// </summary>
        private void frmPopup_Load(object sender, EventArgs e)
        {
            ucOnlinePlay1.m_eventStoped += new ucOnlinePlay.delStoped(ucOnlinePlay1_m_eventStoped);

            timerDuration.Enabled = true;
            Application.DoEvents();
        }

        /// <summary>
        /// The label shows the current value before incrementing, so the first tick shows 00:00:00.
        /// Seconds roll over at 60 into minutes, and minutes at 60 into hours: after 00:59:59 the
        /// next tick shows 01:00:00.
        /// </summary>
        private void timerDuration_Tick(object sender, EventArgs e)
        {
            lblDuration.Text = iHour.ToString("00") + ":" + iMin.ToString("00") + ":" + iSec.ToString("00");

            iSec++;

            if (iSec == 60)
            {
                iSec = 0;
                iMin++;
            }

            if (iMin == 60)
            {
                iMin = 0;
                iHour++;
            }

            Application.DoEvents();
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void ucOnlinePlay1_m_eventStoped()
        {
        }

        /// <summary>
        /// Opens the contact editor modeless with no numbers and jumps to the contact by the stored
        /// phonebook name. That name stays empty unless SetPhoneBook found a match.
        /// </summary>
        private void btnEditCompanyPerson_Click(object sender, EventArgs e)
        {
            frmCompanyPerson f = new CydeLin.frmCompanyPerson(
                                                        clsMng.m_strConnectionString,
                                                        clsMng.m_User.m_iId,
                                                        clsMng.m_User.m_strPassword,
                                                        new List<string>());
            f.Show();
            f.OpenPageOnSpesificContact(m_strPhonebookName);
        }
        
        /// <summary>
        /// Returns the text after the colon for "type : value" labels, keeping its leading space ("
        /// 123"). It returns the whole text when there are zero or several colons, and an empty
        /// string for a hidden label.
        /// </summary>
        private string GetNumber(Label lbl)
        {
            if (lbl.Visible && (lbl.Text != "-" || lbl.Text != "Number"))
            {
                if (lbl.Text.Contains(":"))
                {
                    string[] strTmp = lbl.Text.Split(':');
                    if (strTmp.Length == 2)
                    {
                        return strTmp[1];
                    }
                    else
                    {
                        return lbl.Text;
                    }
                }
                else
                {
                    return lbl.Text;
                }
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Collects the values of the visible number labels in label order, skips empty results,
        /// and opens the contact editor modally, prefilled with them.
        /// </summary>
        private void btnNewCompanyPerson_Click(object sender, EventArgs e)
        {
            List<string> listNumber = new List<string>();

            string strNumber1 = GetNumber(lblNumber1);
            if (strNumber1.Length > 0)
            {
                listNumber.Add(strNumber1);
            }

            string strNumber2 = GetNumber(lblNumber2);
            if (strNumber2.Length > 0)
            {
                listNumber.Add(strNumber2);
            }

            string strNumber3 = GetNumber(lblNumber3);
            if (strNumber3.Length > 0)
            {
                listNumber.Add(strNumber3);
            }

            string strNumber4 = GetNumber(lblNumber4);
            if (strNumber4.Length > 0)
            {
                listNumber.Add(strNumber4);
            }

            frmCompanyPerson f = new CydeLin.frmCompanyPerson(
                                                                            clsMng.m_strConnectionString,
                                                                            clsMng.m_User.m_iId,
                                                                            clsMng.m_User.m_strPassword,
                                                                            listNumber);
            f.ShowDialog();
        }

        /// <summary>
        /// The information window is modeless, and its four requests are wired to the relay
        /// handlers below.
        /// </summary>
        private void btnInformation_Click(object sender, EventArgs e)
        {
            // The numbers of the first two labels are passed without their "type : " prefix.
            frmInformation f = new frmInformation(m_bHasPhoneBook, GetNumber(lblNumber1).Trim(), GetNumber(lblNumber2).Trim(), m_iPhoneBookId);
            f.m_evtShowFacturs += new frmInformation.delShowFactors(F_m_evtShowFacturs);
            f.m_evtShowFinancialDocuments += new frmInformation.delShowFinancialDocuments(F_m_evtShowFinancialDocuments);
            f.m_evtShowRecord += new frmInformation.delShowRecords(F_m_evtShowRecord);
            f.m_evtShowInteractions += new frmInformation.delShowInteractions(F_m_evtShowInteractions);
            
            f.Show();

        }

        /// <summary>
        /// Each relay forwards its arguments unchanged to this form's matching event and does
        /// nothing when there is no subscriber.
        /// </summary>
        private void F_m_evtShowInteractions(int iCompanyPersonId)
        {
            if (m_evtShowInteraction != null)
            {
                m_evtShowInteraction(iCompanyPersonId);
            }
        }

        private void F_m_evtShowRecord(string strWhere, bool bInCurrentMonth)
        {
            if (m_evtShowRecords != null)
            {
                m_evtShowRecords( strWhere,  bInCurrentMonth);
            }
        }

        private void F_m_evtShowFinancialDocuments(int iCompanyPerson) 
        {
            if (m_evtShowFinancialDocuments != null)
            {
                m_evtShowFinancialDocuments(iCompanyPerson);
            }
        }

        private void F_m_evtShowFacturs(int iCompanyPerson)
        {
            if (m_evtShowFacturs != null)
            {
                m_evtShowFacturs(iCompanyPerson);
            }
        }

        /// <summary>
        /// Fires every 10 seconds from creation. It does nothing while m_strFullFilePath is empty
        /// and closes the popup once that file is gone.
        /// </summary>
        private void timerCheckFileIsExist_Tick(object sender, EventArgs e)
        {
            if (m_strFullFilePath.Length > 0)
            {
                if (!File.Exists(m_strFullFilePath))
                {
                    Close();
                }
            }
        }

        /// <summary>
        /// Releases images and controls one by one, stops playback, turns off both timers, then
        /// notifies m_evtCloseWin before disposing the form. All of it runs in one try block whose
        /// catch ignores errors, so an exception at any step skips every later step, including the
        /// close notification.
        /// </summary>
        private void frmPopup_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                picBoxIncoming.Image.Dispose();
                picBoxIncoming.Dispose();

                picBoxMiss.Image.Dispose();
                picBoxMiss.Dispose();

                picBoxOutgoing.Image.Dispose();
                picBoxOutgoing.Dispose();

                picBoxUser.Image.Dispose();
                picBoxUser.Dispose();

                picBoxVoice.Image.Dispose();
                picBoxVoice.Dispose();

                btnClose.Image.Dispose();
                btnClose.Dispose();

                btnEditCompanyPerson.Image.Dispose();
                btnEditCompanyPerson.Dispose();

                btnNewCompanyPerson.Image.Dispose();
                btnNewCompanyPerson.Dispose();

                ucOnlinePlay1.Stop();
                ucOnlinePlay1.Dispose();

                btnInformation.Dispose();

                lblChannelName1.Dispose();

                lblChannelName2.Dispose();

                lblDuration.Dispose();

                lblNumber1.Dispose();

                lblNumber2.Dispose();

                lblNumber3.Dispose();

                lblNumber4.Dispose();

                lblPhoneBook.Dispose();

                lblPhoneBookHeader.Dispose();

                timerDuration.Enabled = false;
                timerCheckFileIsExist.Enabled = false;
                timerCheckFileIsExist.Dispose();
                timerDuration.Dispose();
                pnlMain.Dispose();

                pnlMisscall.Dispose();

                toolTipButton.Dispose();

                // Subscribers receive this form before it is disposed.
                if (m_evtCloseWin != null)
                {
                    m_evtCloseWin(this);
                }

                Dispose();
                GC.Collect();
            }
            catch
            {
            }
        }


    }
}
