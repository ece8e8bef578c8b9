/*
 * Shows a progress dialog with three parts: a row of fifteen panels in which one lit panel steps
 * along every 400 ms, an elapsed-time label updated each second, and a list of numbered,
 * timestamped report rows, each colored and given an icon by its kind. Callers use Start with a
 * caption, then AddItemToListView as often as needed, then Finish. Finish stops both timers,
 * lights every panel and reveals the OK button, which closes the form. Each public method may be
 * called from another thread: when InvokeRequired is true, it sleeps 100 ms and re-invokes itself
 * on the UI thread through the matching delegate below, and Invoke blocks until that call
 * completes. Start and timerTime_Tick share m_dtStartTime.
 */
using System;
using System.Threading;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;

namespace TFUITools
{
    public partial class frmWaitAndReport : Form
    {
        #region Delegate

        /// <summary>
        /// Each delegate has the same signature as the public method it wraps, so that method can
        /// pass itself to Invoke.
        /// </summary>
        private delegate void delStart(String strHeader);
        private delegate void delFinish();
        private delegate void delAddItemToListView(eReport e, String text);

        #endregion

        #region Variables

        /// <summary>
        /// Start sets this and timerTime_Tick reads it; until Start runs it holds the DateTime
        /// default.
        /// </summary>
        private DateTime m_dtStartTime = new DateTime();

        #endregion

        #region Public

        public frmWaitAndReport()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The four base values are 0 to 3, the same order as the image list keys, and
        /// AddItemToListView uses them as ImageIndex values. The aliases share those values, so a
        /// switch on the base names handles them too.
        /// </summary>
        public enum eReport
        {
            Warning_Yellow,
            Error_Red,
            Ok_Blue,
            Ok_Green,
            // The names the callers use for the same four kinds.
            Warnning = Warning_Yellow, ePR_Warn = Warning_Yellow,
            Error = Error_Red, ePR_Err = Error_Red, eException = Error_Red,
            Information = Ok_Blue,
            Success = Ok_Green, ePR_Scu = Ok_Green, eSuccess = Ok_Green,
        }

        public void AddItemToListView(eReport e, String text)
        {
            if (this.listViewDisplay.InvokeRequired)
            {
                // The sleep runs on the calling thread, before the blocking Invoke hands the same
                // arguments to the UI thread.
                Thread.Sleep(100);
                delAddItemToListView d = new delAddItemToListView(this.AddItemToListView);

                this.Invoke(d, new object[] { e, text });
            }
            else
            {
                // The first column is a running number: with two rows already present, the new row
                // gets "3". The timestamp and text follow as sub-items.
                ListViewItem lvi = new ListViewItem((listViewDisplay.Items.Count + 1).ToString());
                lvi.SubItems.Add(DateTime.Now.ToString());
                lvi.SubItems.Add(text);

                // A value outside 0 to 3 matches no case, so the row is still added, with the
                // default color and no icon.
                switch (e)
                {
                    case eReport.Warning_Yellow:
                        lvi.ForeColor = Color.DarkOrange;
                        lvi.ImageIndex = 0;
                        break;
                    case eReport.Error_Red:
                        lvi.ForeColor = Color.Red;
                        lvi.ImageIndex = 1;
                        break;
                    case eReport.Ok_Blue:
                        lvi.ForeColor = Color.RoyalBlue;
                        lvi.ImageIndex = 2;
                        break;
                    case eReport.Ok_Green:
                        lvi.ForeColor = Color.Green;
                        lvi.ImageIndex = 3;
                        break;

                }
                this.listViewDisplay.Items.Add(lvi);
                // Scrolls to the row just added so the newest report stays in view.
                this.listViewDisplay.EnsureVisible(this.listViewDisplay.Items.Count - 1);
                // Processes pending messages so the new row paints before control returns to the
                // caller.
                Application.DoEvents();
            }
        }

        /// <summary>
        /// Resets the marquee so only Panel1 is lit, records the start time, starts both timers,
        /// sets the caption and hides OK until Finish. Calling it again restarts the run and the
        /// clock.
        /// </summary>
        public void Start(string strHeader)
        {
            if (this.lblPleaseWait.InvokeRequired || this.btnOK.InvokeRequired)
            {
                Thread.Sleep(100);
                delStart d = new delStart(this.Start);

                this.Invoke(d, new object[] { strHeader });
            }
            else
            {
                Panel1.BackColor = Color.RoyalBlue;
                Panel2.BackColor = Color.Lavender;
                Panel3.BackColor = Color.Lavender;
                Panel4.BackColor = Color.Lavender;
                Panel5.BackColor = Color.Lavender;
                Panel6.BackColor = Color.Lavender;
                Panel7.BackColor = Color.Lavender;
                Panel8.BackColor = Color.Lavender;
                Panel9.BackColor = Color.Lavender;
                Panel10.BackColor = Color.Lavender;
                Panel11.BackColor = Color.Lavender;
                Panel12.BackColor = Color.Lavender;
                Panel13.BackColor = Color.Lavender;
                Panel14.BackColor = Color.Lavender;
                Panel15.BackColor = Color.Lavender;

                timerWait.Interval = 400;
                timerWait.Enabled = true;

                // The start time is stored before timerTime is enabled, so the first tick measures
                // from this moment.
                m_dtStartTime = DateTime.Now;
                timerTime.Interval = 1000;
                timerTime.Enabled = true;
                this.Text = strHeader;
                btnOK.Visible = false;
                lblPleaseWait.Visible = true;
                Application.DoEvents();
            }
        }

        /// <summary>
        /// Turns the dialog from waiting to done: OK appears, the wait label hides, and the clock
        /// stops at its last shown value.
        /// </summary>
        public void Finish()
        {
            if (this.lblPleaseWait.InvokeRequired || this.btnOK.InvokeRequired)
            {
                Thread.Sleep(100);
                delFinish d = new delFinish(this.Finish);

                this.Invoke(d, new object[] { });
            }
            else
            {
                btnOK.Visible = true;
                lblPleaseWait.Visible = false;
                // The marquee timer must be stopped before all panels are lit. Otherwise the next
                // tick would find Panel1 lit, darken it and go on stepping.
                timerWait.Enabled = false;
                timerTime.Enabled = false;

                Panel1.BackColor = Color.RoyalBlue;
                Panel2.BackColor = Color.RoyalBlue;
                Panel3.BackColor = Color.RoyalBlue;
                Panel4.BackColor = Color.RoyalBlue;
                Panel5.BackColor = Color.RoyalBlue;
                Panel6.BackColor = Color.RoyalBlue;
                Panel7.BackColor = Color.RoyalBlue;
                Panel8.BackColor = Color.RoyalBlue;
                Panel9.BackColor = Color.RoyalBlue;
                Panel10.BackColor = Color.RoyalBlue;
                Panel11.BackColor = Color.RoyalBlue;
                Panel12.BackColor = Color.RoyalBlue;
                Panel13.BackColor = Color.RoyalBlue;
                Panel14.BackColor = Color.RoyalBlue;
                Panel15.BackColor = Color.RoyalBlue;
                Application.DoEvents();
            }
        }

        #endregion

        #region Events

        /// <summary>
        /// With ControlBox off, this button is the form's own way to close, and it appears only
        /// after Finish.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        #endregion

        #region Timer Event

        //---------- Timer For Marquee ----------***
        private void timerWait_Tick(object sender, EventArgs e)
        {
            Application.DoEvents();
            // Only the first lit panel found in this chain is moved. After Start exactly one panel
            // is lit, so each tick moves it one place right, and Panel15 wraps back to Panel1. A
            // full pass takes 15 × 400 ms = 6 s.
            if (Panel1.BackColor == Color.RoyalBlue)
            {
                Panel1.BackColor = Color.Lavender;
                Panel2.BackColor = Color.RoyalBlue;
            }
            else if (Panel2.BackColor == Color.RoyalBlue)
            {
                Panel2.BackColor = Color.Lavender;
                Panel3.BackColor = Color.RoyalBlue;
            }
            else if (Panel3.BackColor == Color.RoyalBlue)
            {
                Panel3.BackColor = Color.Lavender;
                Panel4.BackColor = Color.RoyalBlue;
            }
            else if (Panel4.BackColor == Color.RoyalBlue)
            {
                Panel4.BackColor = Color.Lavender;
                Panel5.BackColor = Color.RoyalBlue;
            }
            else if (Panel5.BackColor == Color.RoyalBlue)
            {
                Panel5.BackColor = Color.Lavender;
                Panel6.BackColor = Color.RoyalBlue;
            }
            else if (Panel6.BackColor == Color.RoyalBlue)
            {
                Panel6.BackColor = Color.Lavender;
                Panel7.BackColor = Color.RoyalBlue;
            }
            else if (Panel7.BackColor == Color.RoyalBlue)
            {
                Panel7.BackColor = Color.Lavender;
                Panel8.BackColor = Color.RoyalBlue;
            }
            else if (Panel8.BackColor == Color.RoyalBlue)
            {
                Panel8.BackColor = Color.Lavender;
                Panel9.BackColor = Color.RoyalBlue;
            }
            else if (Panel9.BackColor == Color.RoyalBlue)
            {
                Panel9.BackColor = Color.Lavender;
                Panel10.BackColor = Color.RoyalBlue;
            }
            else if (Panel10.BackColor == Color.RoyalBlue)
            {
                Panel10.BackColor = Color.Lavender;
                Panel11.BackColor = Color.RoyalBlue;
            }
            else if (Panel11.BackColor == Color.RoyalBlue)
            {
                Panel11.BackColor = Color.Lavender;
                Panel12.BackColor = Color.RoyalBlue;
            }
            else if (Panel12.BackColor == Color.RoyalBlue)
            {
                Panel12.BackColor = Color.Lavender;
                Panel13.BackColor = Color.RoyalBlue;
            }
            else if (Panel13.BackColor == Color.RoyalBlue)
            {
                Panel13.BackColor = Color.Lavender;
                Panel14.BackColor = Color.RoyalBlue;
            }
            else if (Panel14.BackColor == Color.RoyalBlue)
            {
                Panel14.BackColor = Color.Lavender;
                Panel15.BackColor = Color.RoyalBlue;
            }
            else if (Panel15.BackColor == Color.RoyalBlue)
            {
                Panel15.BackColor = Color.Lavender;
                Panel1.BackColor = Color.RoyalBlue;
            }
            // Repaints at once so the change shows even if the message loop is busy.
            this.Refresh();
        }

        //---------- Timer For Elapsed Time ----------***
        private void timerTime_Tick(object sender, EventArgs e)
        {
            Application.DoEvents();
            // Example: a start at 10:00:00 and a tick at 11:02:05 give 01:02:05. Only Hours,
            // Minutes and Seconds are shown, so whole days are dropped and a run of 25 h 3 min
            // shows 01:03:00.
            TimeSpan tsDuration = DateTime.Now.Subtract(m_dtStartTime);
            lblTime.Text = tsDuration.Hours.ToString("00") + ":" + tsDuration.Minutes.ToString("00") + ":" + tsDuration.Seconds.ToString("00");
        }
        #endregion
    }
}
