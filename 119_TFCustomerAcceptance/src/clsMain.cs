/*
 * Decides whether the customer has given acceptance on this machine, and runs the acceptance
 * dialogs when not. The decision is one encrypted setting holding machine code, status and date
 * separated by '|'; CheckAcceptanceStatus parses it and SetAcceptanceStatus rewrites it.
 * CheckAcceptance branches on the stored status. Without a window it only reports the status. With
 * a window it either verifies a "yes" in DoWhenYes (machine code match, ping, age of the stored
 * date) or walks the dialog wizard in DoWhenNone. clsRemoteConnectionManager reads the status
 * through GetAcceptanceStatus before its nightly sync.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DraleDor;
using TFLicenceGeneralTools;

namespace TFCustomerAcceptance
{
    public class clsMain
    {
        /// <summary>
        /// eNone covers both "never answered" and every case where the stored status was reset or
        /// could not be read.
        /// </summary>
        public enum eReturnValue
        {
            eNone, eYes, eNo
        }

        /// <summary>
        /// In-memory form of the stored setting. The constants are the exact status texts written
        /// by the SetAcceptanceStatus helpers and matched as literals in CheckAcceptance, so the
        /// two must stay in step.
        /// </summary>
        private class clsAcceptanceInfo
        {
            public const string m_cNone = "none";
            public const string m_cYes = "yes";
            public const string m_cNo = "no";

            public string m_strStatus;
            public string m_strMachineCode;
            public string m_strDate;

            public clsAcceptanceInfo()
            {
                m_strDate = "";
                m_strMachineCode = "";
                m_strStatus = m_cNone;
            }
        }

        /// <summary>
        /// States of the DoWhenNone wizard. e0, e1 and e4 are the three dialogs and eSetting is the
        /// settings dialog. eCancel, eAccept and eNoAccept are terminal states that return.
        /// </summary>
        private enum eAcceptanceFormStatus
        {
            e0, e1, e4,
            eCancel,
            eAccept, eNoAccept,
            eSetting
        }

        private string m_strConnectionString;

        public clsMain(string strConnectionString)
        {
            this.m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Decrypts the setting and splits it on '|'. Only exactly three parts give a result; an
        /// empty or differently shaped value yields null, which CheckAcceptance treats like "none".
        /// </summary>
        private clsAcceptanceInfo CheckAcceptanceStatus(string strConnectionString)
        {
            clsGeneralSetting objclsGeneralSetting = new clsGeneralSetting(strConnectionString);
            string strVal = objclsGeneralSetting.GetStrValue_WithEncription("1e77508b-66dc-4c03-baf2-f039d80739a7", 1);

            string[] strAry = strVal.Split('|');
            if (strAry.Length == 3)
            {
                clsAcceptanceInfo AI = new clsAcceptanceInfo();
                AI.m_strMachineCode = strAry[0];
                AI.m_strStatus = strAry[1];
                AI.m_strDate = strAry[2];
                return AI;
            }
            return null;
        }

        private bool SetAcceptanceStatus(string strConnectionString, string strMachineCode, string strStatus)
        {
            // The date part is written in the current culture and later parsed by
            // Convert.ToDateTime in GetDifferenceDays. Both must run under the same culture, or
            // the age check gets -1 and resets the status.
            string strValue = strMachineCode + "|" + strStatus + "|" + DateTime.Now.ToString();

            clsGeneralSetting objclsGeneralSetting = new clsGeneralSetting(strConnectionString);

            bool bOk = objclsGeneralSetting.UpdateStrValue_WithEncription("1e77508b-66dc-4c03-baf2-f039d80739a7", strValue, 1);
            return bOk;

        }

        private bool SetAcceptanceStatusToYes(string strConnectionString, string strMachineCode)
        {
            return SetAcceptanceStatus(strConnectionString, strMachineCode, clsAcceptanceInfo.m_cYes);
        }

        private bool SetAcceptanceStatusToNone(string strConnectionString, string strMachineCode)
        {
            return SetAcceptanceStatus(strConnectionString, strMachineCode, clsAcceptanceInfo.m_cNone);
        }

        private bool SetAcceptanceStatusToNo(string strConnectionString, string strMachineCode)
        {
            return SetAcceptanceStatus(strConnectionString, strMachineCode, clsAcceptanceInfo.m_cNo);
        }

        /// <summary>
        /// Without a window: "none" gives eNone, "yes" gives eYes with no further checks, "no"
        /// gives eNo, and a missing or unknown status gives eNone. With a window: "none", missing
        /// or unknown runs the wizard, "yes" runs DoWhenYes, and "no" still returns eNo without
        /// showing anything.
        /// </summary>
        public eReturnValue CheckAcceptance(bool bShowWindow)
        {
            clsAcceptanceInfo AI = new clsAcceptanceInfo();
            AI = CheckAcceptanceStatus(this.m_strConnectionString);
            if (AI != null)
            {
                switch (AI.m_strStatus)
                {
                    case "none":
                        if (!bShowWindow)
                            return eReturnValue.eNone;
                        return DoWhenNone(AI, bShowWindow);
                    case "yes":
                        if (bShowWindow)
                            return DoWhenYes(AI, bShowWindow);
                        else
                            return eReturnValue.eYes;
                    case "no":
                        return eReturnValue.eNo;
                }
            }

            // Reached when the setting is unreadable or holds a status outside the three
            // constants. The fresh object gives DoWhenNone an empty date, and DoWhenNone fills in
            // the machine code itself.
            AI = new clsAcceptanceInfo();
            if (bShowWindow)
                return DoWhenNone(AI, bShowWindow);
            else
                return eReturnValue.eNone;
        }

        public eReturnValue GetAcceptanceStatus()
        {
            return CheckAcceptance(false);
        }

        /// <summary>
        /// Clears a previous answer by rewriting the status as "none" under the stored machine
        /// code, so the following windowed check opens the wizard. The wizard's result is
        /// discarded.
        /// </summary>
        public void Edit()
        {
            clsAcceptanceInfo ai = CheckAcceptanceStatus(this.m_strConnectionString);

            if (ai != null)
                SetAcceptanceStatusToNone(this.m_strConnectionString, ai.m_strMachineCode);
            CheckAcceptance(true);
        }

        /// <summary>
        /// Verifies a stored "yes". If the machine code matches and the ping succeeds, "yes" is
        /// rewritten with the current time. The age check below still uses the date read before
        /// that rewrite, so the refresh only counts on the next check.
        /// </summary>
        private eReturnValue DoWhenYes(clsAcceptanceInfo ai, bool bShowWindow)
        {
            string strMachineCode = clsCheck.GetMachineCode(this.m_strConnectionString, false);

            if (strMachineCode == ai.m_strMachineCode)
            {
                //Check connection
                if (CheckInternerConnection())
                {
                    SetAcceptanceStatusToYes(this.m_strConnectionString, strMachineCode);
                }

                //Check about DateTime
                int iDays = GetDifferenceDays(ai.m_strDate);
                if (iDays <= 7)
                {
                    //بررسی برای جک کردن
                    if (iDays == -1)
                    {
                        SetAcceptanceStatusToNone(this.m_strConnectionString, strMachineCode);
                        return eReturnValue.eNone;
                    }
                    return eReturnValue.eYes;
                }
                else
                {
                    frmMessageBox f = new frmMessageBox();
                    f.ShowForm("خطا", "کامپیتر سرور شما بیش از یک هفته می باشد که به اینترنت متصل نشده است.");
                    SetAcceptanceStatusToNone(this.m_strConnectionString, strMachineCode);
                    return eReturnValue.eNone;
                }
            }
            else
            {
                // The machine code changed. After showing the old and new codes, it searches the
                // remote licence table under the old code. If any row is found, it calls
                // UpdateBlock_Remote with true on the first row's id. The local status is then
                // reset to "none" under the new code.
                string strLicence = "";
                frmMessageBox f = new frmMessageBox();
                f.ShowForm("خطا", "کد ماشین شما تغییر کرده است." + "ماشین کد قبلی : " + ai.m_strMachineCode + " ماشین کد جدید : " + strMachineCode);

                int iProblemTime = 0;

                List<clsSql.clsLicenceTbl> lstLicenceTbl = new List<clsSql.clsLicenceTbl>();
                lstLicenceTbl = clsSql.clsLicenceTbl.Search_Remote(this.m_strConnectionString,
                                                                                ai.m_strMachineCode,
                                                                                ref iProblemTime,
                                                                                ref strLicence);
                if (lstLicenceTbl.Count != 0)
                {
                    clsSql.clsLicenceTbl.UpdateBlock_Remote(this.m_strConnectionString,
                                                         lstLicenceTbl[0].m_strTFId,
                                                         true,
                                                         ref strLicence);
                }

                SetAcceptanceStatusToNone(this.m_strConnectionString, strMachineCode);
                return eReturnValue.eNone;
            }
        }

        /// <summary>
        /// Runs the dialogs as a state machine until a terminal state returns. The machine code
        /// captured on entry is the one saved with the answer.
        /// </summary>
        private eReturnValue DoWhenNone(clsAcceptanceInfo ai, bool bShowWindow)
        {
            string strErr = "";
            ai.m_strMachineCode = clsCheck.GetMachineCode(this.m_strConnectionString, false);
            bool bOk = true;

            eAcceptanceFormStatus eS = eAcceptanceFormStatus.e0;
            eS = eAcceptanceFormStatus.e0;
            // The loop only ends through a return in eNoAccept, eCancel or eAccept. Retry steps
            // back (e4 to e1, e1 to e0). Retry on e0 instead opens the settings dialog, after
            // which the wizard resumes at e1, not e0.
            while (1 == 1)
            {
                switch (eS)
                {
                    case eAcceptanceFormStatus.eSetting:
                        frmSetting objSetting = new frmSetting(m_strConnectionString);
                        objSetting.ShowDialog();
                        eS = eAcceptanceFormStatus.e1;
                        break;
                    case eAcceptanceFormStatus.e0:
                        frm0 f0 = new frm0();
                        DialogResult result0 = f0.ShowDialog();
                        if (result0 == DialogResult.Yes)
                        {
                            eS = eAcceptanceFormStatus.e1;
                        }
                        else if (result0 == DialogResult.No)
                        {
                            eS = eAcceptanceFormStatus.eNoAccept;
                        }
                        else if (result0 == DialogResult.Retry)
                        {
                            eS = eAcceptanceFormStatus.eSetting;
                        }
                        else
                        {
                            eS = eAcceptanceFormStatus.eCancel;
                        }
                        break;
                    case eAcceptanceFormStatus.e1:
                        frm1 f1 = new frm1();
                        DialogResult result1 = f1.ShowDialog();
                        if (result1 == DialogResult.Yes)
                        {
                            eS = eAcceptanceFormStatus.e4;
                        }
                        else if (result1 == DialogResult.No)
                        {
                            eS = eAcceptanceFormStatus.eNoAccept;
                        }
                        else if (result1 == DialogResult.Retry)
                        {
                            eS = eAcceptanceFormStatus.e0;
                        }
                        else
                        {
                            eS = eAcceptanceFormStatus.eCancel;
                        }
                        break;
                    case eAcceptanceFormStatus.e4:
                        frm4 f4 = new frm4();
                        DialogResult result4 = f4.ShowDialog();
                        // This last dialog moves forward on OK, while the first two move forward
                        // on Yes.
                        if (result4 == DialogResult.OK)
                        {
                            eS = eAcceptanceFormStatus.eAccept;
                        }
                        else if (result4 == DialogResult.No)
                        {
                            eS = eAcceptanceFormStatus.eNoAccept;
                        }
                        else if (result4 == DialogResult.Retry)
                        {
                            eS = eAcceptanceFormStatus.e1;
                        }
                        else
                        {
                            eS = eAcceptanceFormStatus.eCancel;
                        }
                        break;

                    //پذیرش و عدم پذیرش
                    case eAcceptanceFormStatus.eNoAccept:
                        // If the write fails, an error is shown and eNone is returned, so the
                        // answer is not reported as "no".
                        bOk &= SetAcceptanceStatusToNo(m_strConnectionString, ai.m_strMachineCode);
                        if (bOk)
                            return eReturnValue.eNo;
                        else
                        {
                            frmMessageBox er = new frmMessageBox();
                            er.ShowForm("خطا", "بروز خطا در به روز رسانی پذیرش در دیتابیس محلی");
                            return eReturnValue.eNone;
                        }
                    case eAcceptanceFormStatus.eCancel:
                        return eReturnValue.eNone;
                    case eAcceptanceFormStatus.eAccept:
                        if (bOk)
                        {
                            bOk &= SetAcceptanceStatusToYes(m_strConnectionString, ai.m_strMachineCode);
                            if (bOk)
                                return eReturnValue.eYes;
                            else
                            {
                                // After a failed write, control falls through to return eNone.
                                frmMessageBox er = new frmMessageBox();
                                er.ShowForm("خطا", "بروز خطا در به روز رسانی پذیرش در دیتابیس محلی");
                            }
                        }
                        else
                        {
                            frmMessageBox er = new frmMessageBox();
                            er.ShowForm("خطا", "ارتباط با سرور مرکزی مقدور نمی باشد " + "شما میتوانید در صورت تمایل اقدام به خرید ورژن 7 نمایید." + strErr);
                        }
                        return eReturnValue.eNone;

                    //end پذیرش و عدم پذیرش
                }
            }
        }

        /// <summary>
        /// Sends one ping with a 32-byte zero buffer and a one-second timeout to a fixed public
        /// host. Any non-success status or exception counts as offline.
        /// </summary>
        private bool CheckInternerConnection()
        {
            try
            {
                System.Net.NetworkInformation.Ping ping = new System.Net.NetworkInformation.Ping();
                byte[] buffer = new byte[32];
                System.Net.NetworkInformation.PingOptions pingOption = new System.Net.NetworkInformation.PingOptions();


                System.Net.NetworkInformation.PingReply reply;
                reply = ping.Send("8.8.8.8", 1000, buffer, pingOption);

                if (reply != null && (reply.Status == System.Net.NetworkInformation.IPStatus.Success))
                {
                    return true;
                }

                return false;
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        /// <summary>
        /// Returns whole days since strDate, rounded by Convert.ToInt32, which rounds a .5 tie to
        /// even (7.5 gives 8, 6.5 gives 6). Returns -1 when the text does not parse as a date.
        /// </summary>
        private int GetDifferenceDays(string strDate)
        {
            try
            {
                //اختالف آخرین مالقات با تاریخ فعلی بیشتر از 7 روز نباشد.
                System.DateTime d = new System.DateTime();
                d = System.Convert.ToDateTime(strDate);

                System.TimeSpan diff = System.DateTime.Now - d;
                double dTmp = diff.TotalDays;
                int iTmp = Convert.ToInt32(dTmp);
                return iTmp;
            }
            catch
            {
                return -1;
            }
        }

        /// <summary>
        /// Returns the second entry of the resolved address list as text. With one or no address,
        /// or when the lookup throws, it returns an empty string.
        /// </summary>
        private string GetIP(string strComputerName)
        {
            try
            {
                System.Net.IPHostEntry IpEntry = System.Net.Dns.GetHostEntry(strComputerName);
                System.Net.IPAddress[] IpAdr = IpEntry.AddressList;
                if (IpAdr.Count() > 1)
                {
                    return IpAdr[1].ToString();
                }
                return "";
            }
            catch (Exception ex)
            {
                return "";
            }
        }


    }
}
