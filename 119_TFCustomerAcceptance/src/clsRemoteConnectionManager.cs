/*
 * Pushes local statistics to the remote side and pulls the licence code each night, but only while
 * the stored acceptance status is "yes". StartTask starts a one-minute timer, and the handler acts
 * only on ticks that fall in the 23:00 minute of local time. Both tasks first map this machine's
 * code to a remote server id and do nothing when none is found. A statistic row is uploaded when
 * its local modified date is newer than its remote update date. Both dates are Persian-calendar
 * yyyyMMddHHmmss numbers.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using DraleDor;

namespace TFCustomerAcceptance
{
    public class clsRemoteConnectionManager
    {
        private System.Timers.Timer m_timer = new System.Timers.Timer();
        private string m_strConnectionString;

        public clsRemoteConnectionManager(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Should run only once, since every call adds another Elapsed subscription.
        /// </summary>
        public void StartTask()
        {
            m_timer.Interval = 60000;
            m_timer.Elapsed += M_timer_Elapsed;
            m_timer.Start();
        }

        private long GetCurentDate()
        {
            System.Globalization.PersianCalendar pr = new System.Globalization.PersianCalendar();
            string strYear = pr.GetYear(DateTime.Now).ToString("0000");
            string stMounth = pr.GetMonth(DateTime.Now).ToString("00");
            string strDay = pr.GetDayOfMonth(DateTime.Now).ToString("00");
            string strHour = pr.GetHour(DateTime.Now).ToString("00");
            string strMinute = pr.GetMinute(DateTime.Now).ToString("00");
            string strSecond = pr.GetSecond(DateTime.Now).ToString("00");

            return Convert.ToInt64(strYear + stMounth + strDay + strHour + strMinute + strSecond);
        }

        private void M_timer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            // The acceptance status is read on every tick, before the time test. The tasks then
            // run only on ticks whose hour is 23 and minute is 0, statistics first and licence
            // second.
            if (AcceptanceIsYes())
            {
                if (DateTime.Now.Hour == 23 && DateTime.Now.Minute == 0)
                {
                    long iDate = GetCurentDate();
                    TblStatisticData_Task(iDate);
                    TblLicence_Task();
                }
            }
        }

        /// <summary>
        /// Rows new since the last upload carry remote date 0, so their larger local modified
        /// number always selects them.
        /// </summary>
        private void TblStatisticData_Task(long iDate)
        {
            string strServerId = ReadMachineCodePointer();
            if (strServerId.Length > 0)
            {
                //بخشی که همگامی می نماید
                List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow> lstRow = new List<TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow>();
                TFLicenceGeneralTools.clsSql.clsStatisticalData.GetAllRows(m_strConnectionString, ref lstRow);
                for (int i = 0; i < lstRow.Count; i++)
                {
                    if (lstRow[i].m_iLocalModifiedDate > lstRow[i].m_iRemoteUpdateDate)
                    {
                        string strErr = "";
                        // The upstream copy carries the server id as machine code pointer and
                        // iDate as its remote date.
                        TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow RowToRemote = new TFLicenceGeneralTools.clsSql.clsStatisticalData.clsRow();
                        RowToRemote.m_strTF_Id = lstRow[i].m_strTF_Id;
                        RowToRemote.m_strMachineCodePointer = strServerId;
                        RowToRemote.m_strObjectName = lstRow[i].m_strObjectName;
                        RowToRemote.m_strValue = lstRow[i].m_strValue;
                        RowToRemote.m_iLocalModifiedDate = lstRow[i].m_iLocalModifiedDate;
                        RowToRemote.m_iRemoteUpdateDate = iDate;
                        RowToRemote.m_strDescription = lstRow[i].m_strDescription;


                        // Get_Remote decides by row id whether the remote side gets an update or
                        // an insert.
                        if (TFLicenceGeneralTools.clsSql.clsStatisticalData.Get_Remote(this.m_strConnectionString, lstRow[i].m_strTF_Id, ref strErr))
                        {
                            TFLicenceGeneralTools.clsSql.clsStatisticalData.Update_Remote(this.m_strConnectionString,RowToRemote,ref strErr);
                        }
                        else
                        {
                            TFLicenceGeneralTools.clsSql.clsStatisticalData.Add_Remote(this.m_strConnectionString,RowToRemote,ref strErr);
                        }

                        // Stamping the local row with iDate (now) lifts its remote date to at
                        // least its modified date. The row is then skipped on later runs until a
                        // newer local write.
                        TFLicenceGeneralTools.clsSql.clsStatisticalData.UpdateTable_RemoteDateAndValue_Specific(m_strConnectionString, RowToRemote.m_strTF_Id, RowToRemote.m_strValue, iDate);
                    }
                }
            }
        }

        private void TblLicence_Task()
        {
            string strServerId = ReadMachineCodePointer();
            if (strServerId.Length > 0)
            {
                //نسخه کردن لیسانس در سرور از وب سرور
                string strErr = "";
                // Fetched by the server id, not by the raw machine code.
                string strLicenceCode = TFLicenceGeneralTools.clsSql.clsLicenceTbl.GetLicenceCode_Remote(m_strConnectionString, strServerId, ref strErr);

                if (strLicenceCode.Length > 0)
                {
                    clsGeneralSetting objclsGeneralSetting = new clsGeneralSetting(m_strConnectionString);
                    // Only a non-empty code is saved, unencrypted, under a fixed settings key.
                    objclsGeneralSetting.UpdateStrValue_WithoutEncription("77fdfb09-adf3-4d3e-a6f1-d660f86030fa", strLicenceCode, 1);
                }
            }
        }

        /// <summary>
        /// An empty result means no remote id exists for this machine's code, and both tasks then
        /// skip their work.
        /// </summary>
        private string ReadMachineCodePointer()
        {
            string strMachineCode = TFLicenceGeneralTools.clsCheck.GetMachineCode(m_strConnectionString, false);
            string strErr = "";

            string strServerId = TFLicenceGeneralTools.clsSql.clsLicenceTbl.GetMachineCodeId_Remote(m_strConnectionString, strMachineCode, ref strErr);
            if (strServerId.Length != 0)
            {
                return strServerId;
            }
            return "";
        }

        /// <summary>
        /// Uses GetAcceptanceStatus, which never opens a window, so only the stored status text
        /// counts. The machine code and date checks of DoWhenYes do not run here.
        /// </summary>
        private bool AcceptanceIsYes()
        {
            clsMain cls = new clsMain(m_strConnectionString);
            clsMain.eReturnValue stReturnValue = cls.GetAcceptanceStatus();
            if (stReturnValue == clsMain.eReturnValue.eYes)
                return true;
            return false;
        }

    }
}
