/*
 * Decides whether a module may run by reading a stored licence code from the general settings,
 * decoding it, and comparing its machine code, per-module date and count against the current
 * machine and request. Check is the entry point. It gets the machine code through GetMachineCode,
 * then hands off to the boolean CheckLicence, which turns the detailed RetutnValue from the
 * private CheckLicence into true or false and, when messages are allowed, into dialogs. Those
 * dialogs can lead to DoGetFromSite or UpdateLicense, which write a new licence code back under
 * the same setting key that GetLicenceCode reads. Each wrapper such as CheckIMS1 passes a fixed
 * module id to Check.
 */
using System;
using DraleDor;

namespace TFLicenceGeneralTools
{
    public class clsCheck
    {
        /// <summary>
        /// Outcomes of a licence lookup. The boolean CheckLicence maps HasLicense and HasTrial to
        /// true and every other listed value to false.
        /// </summary>
        public enum RetutnValue
        {
            HasNotLicense,
            HasLicense,
            ExpiredLicence,
            HasNotTrial,
            HasTrial,
            ExpiredTrial,
            Error,
            ConfilictInNumber
        }
        /// <summary>
        /// Returns the first address from the DNS lookup as text. It returns an empty string when
        /// the list is empty or the lookup throws, so the caller in GetMachineCode can compare the
        /// result without handling errors.
        /// </summary>
        private static string GetIP(string strComputerName)
        {
            try
            {
                System.Net.IPHostEntry ObjIP = System.Net.Dns.GetHostByName(strComputerName);
                System.Net.IPAddress[] ipAddr = ObjIP.AddressList;
                if (ipAddr.Length > 0)
                    return ipAddr[0].ToString();
                return "";
            }
            catch
            {
                return "";
            }
        }
        /// <summary>
        /// Returns the count stored for the module whose id matches case-insensitively. It returns
        /// 0 when no licence code is stored or no module matches. The decoder reports its problems
        /// through strLog.
        /// </summary>
        public static int GetNumber(string strConnectionString, string strModuleId, ref string strLog)
        {
            string licenceCode = GetLicenceCode(strConnectionString);
            clsLicenceDS ds = new clsLicenceDS();
            if (licenceCode.Length > 0)
            {
                ds = TFLicenceDecoder.clsDecoder.Decode(licenceCode, ref strLog);
                for (int i = 0; i < ds.m_arrModule.Count; i++)
                {
                    if (ds.m_arrModule[i].m_strModuleId.ToLower() == strModuleId.ToLower())
                        return (int)ds.m_arrModule[i].m_iNumber;
                }
            }
            return 0;
        }
        /// <summary>
        /// Where the machine code comes from depends on the database server named in the connection
        /// string. If that name contains "local", equals this machine's name or equals this
        /// machine's first IP, the code is generated here and stored. Otherwise the stored copy is
        /// read. The result is "" when the server name is empty or nothing is stored, and
        /// "BadFormat" for a malformed stored value; Check tests for that marker.
        /// </summary>
        public static string GetMachineCode(string strConnectionString, bool bMessage = false)
        {
            clsGeneralSetting obj = new clsGeneralSetting(strConnectionString);
            string strMachineCode = "";
            string strServerName = clsTFTools.GetServerName(strConnectionString);
            if (strServerName.Length == 0)
            {
                if (bMessage)
                {
                    frmMessageBox frm = new frmMessageBox();
                    frm.ShowForm("", "ServerName is empty!");
                }
            }
            else if (strServerName.ToLower().Contains("local") || strServerName.ToLower() == System.Environment.MachineName.ToLower() || strServerName == GetIP(System.Environment.MachineName.ToUpper()))
            {
                try
                {
                    strMachineCode = MachineCodeGenerator.CodeGenerator.GeneratedCode();
                    // The value is stored encrypted as "code|date" so that a machine that is not
                    // the database server can read it back in the else branch below. If generation
                    // throws, the result stays empty. If only the update throws, the generated
                    // code is still returned.
                    obj.UpdateStrValue_WithEncription("da4824c3-96e3-4889-984a-8a8110f46dc1", strMachineCode + "|" + clsDateTime.ConvertGorgianDateToString(System.DateTime.Now), 1);
                }
                catch (Exception)
                {
                }
            }
            else
            {
                string strValue = obj.GetStrValue_WithEncription("da4824c3-96e3-4889-984a-8a8110f46dc1", 1);
                if (strValue.Length > 0)
                {
                    // Exactly two '|'-separated parts are required. For example, "X|Y" yields "X",
                    // while "X" alone or "X|Y|Z" yields "BadFormat".
                    string[] parts = strValue.Split('|');
                    if (parts.Length == 2)
                        strMachineCode = parts[0];
                    else
                        strMachineCode = "BadFormat";
                }
                else
                {
                    strMachineCode = "";
                }
            }
            return strMachineCode;
        }
        /// <summary>
        /// Performs the same lookup as GetNumber but returns the module's date string. It returns
        /// "" when no licence is stored or no module matches.
        /// </summary>
        public static string GetExpireDateInLicence(string strConnectionString, string strModuleId, ref string strLog)
        {
            string licenceCode = GetLicenceCode(strConnectionString);
            clsLicenceDS ds = new clsLicenceDS();
            if (licenceCode.Length > 0)
            {
                ds = TFLicenceDecoder.clsDecoder.Decode(licenceCode, ref strLog);
                for (int i = 0; i < ds.m_arrModule.Count; i++)
                {
                    if (ds.m_arrModule[i].m_strModuleId.ToLower() == strModuleId.ToLower())
                        return ds.m_arrModule[i].m_strDate;
                }
            }
            return "";
        }
        /// <summary>
        /// Returns the machine code embedded in the stored licence, or "" when no licence code is
        /// stored.
        /// </summary>
        public static string GetMachineCodeInLicence(string strConnectionString, ref string strLog)
        {
            string licenceCode = GetLicenceCode(strConnectionString);
            clsLicenceDS ds = new clsLicenceDS();
            if (licenceCode.Length > 0)
            {
                ds = TFLicenceDecoder.clsDecoder.Decode(licenceCode, ref strLog);
                return ds.m_strMachineCode;
            }
            return "";
        }
        /// <summary>
        /// Reads the licence unencrypted under a fixed key. UpdateLicense writes that same key, so
        /// the two keys must stay identical.
        /// </summary>
        public static string GetLicenceCode(string strConnectionString)
        {
            clsGeneralSetting obj = new clsGeneralSetting(strConnectionString);
            string strLicenceCode = obj.GetStrValue_WithoutEncription("77fdfb09-adf3-4d3e-a6f1-d660f86030fa", 1);
            return strLicenceCode;
        }
        /// <summary>
        /// Reads the string as Persian year/month/day, converts it to a Gregorian midnight, and
        /// sets iRemainDay to the days until then, truncated toward zero. For example, noon the day
        /// before gives 0.5 and then 0, which is valid. Noon on that date gives -0.5, which also
        /// becomes 0 and still counts as valid. Noon the day after gives -1.5, which becomes -1 and
        /// counts as expired.
        /// </summary>
        public static bool CheckExpiredDateValidation(string strDate, ref int iRemainDay)
        {
            DateTime dt = clsDateTime.ConvertStringToPersianDate(strDate);
            DateTime dtg = clsDateTime.ConvertPersianDateToGorgianDate(dt);
            iRemainDay = (int)(dtg - System.DateTime.Now).TotalDays;
            if (iRemainDay >= 0)
                return true;
            return false;
        }
        /// <summary>
        /// Searches the stored licence for the entry with the fixed trial module id. Its date
        /// decides between HasTrial and ExpiredTrial, and iTrialRemainDay receives the remaining
        /// days. When no entry matches, the result is HasNotTrial.
        /// </summary>
        private static RetutnValue CheckTrial(string strConnectionString, string strMachineCode, ref int iTrialRemainDay, ref string strLog)
        {
            clsLicenceDS ds = new clsLicenceDS();
            ds.m_strMachineCode = strMachineCode;
            string strLicenceCode = GetLicenceCode(strConnectionString);
            ds = TFLicenceDecoder.clsDecoder.Decode(strLicenceCode, ref strLog);
            for (int i = 0; i < ds.m_arrModule.Count; i++)
                if (ds.m_arrModule[i].m_strModuleId.ToLower() == "b75ff82e-a9ee-4693-b6bb-a4e8f569e38d".ToLower())
                {
                    if (CheckExpiredDateValidation(ds.m_arrModule[i].m_strDate, ref iTrialRemainDay))
                        return RetutnValue.HasTrial;
                    return RetutnValue.ExpiredTrial;
                }
            return RetutnValue.HasNotTrial;
        }
        /// <summary>
        /// Returns HasNotLicense when no code is stored or the licence's machine code differs from
        /// the current one; with messages on, a dialog shows both codes. Returns Error when
        /// decoding yields null. For the matching module, an expired date gives ExpiredLicence.
        /// Otherwise the stored count must be at least iNumber: a count of 5 with iNumber 3 gives
        /// HasLicense, and with iNumber 6 it gives ConfilictInNumber.
        /// </summary>
        private static RetutnValue CheckLicence(string strConnectionString, string strMachineCode, string strModuleId, ref int iTrialRemainDay, ref string strLog, bool bShowMessageBox, int iNumber)
        {
            clsLicenceDS ds = new clsLicenceDS();
            string licenceCode = GetLicenceCode(strConnectionString);
            if (licenceCode.Length > 0)
            {
                ds = TFLicenceDecoder.clsDecoder.Decode(licenceCode, ref strLog);
                if (ds == null)
                    return RetutnValue.Error;
                if (ds.m_strMachineCode == strMachineCode)
                {
                    for (int i = 0; i < ds.m_arrModule.Count; i++)
                        if (ds.m_arrModule[i].m_strModuleId.ToLower() == strModuleId.ToLower())
                        {
                            if (CheckExpiredDateValidation(ds.m_arrModule[i].m_strDate, ref iTrialRemainDay))
                            {
                                if (ds.m_arrModule[i].m_iNumber >= iNumber)
                                    return RetutnValue.HasLicense;
                                else
                                    return RetutnValue.ConfilictInNumber;
                            }
                            return RetutnValue.ExpiredLicence;
                        }
                        else
                        {
                            RetutnValue ret = RetutnValue.HasNotLicense;
                            ret = CheckTrial(strConnectionString, strMachineCode, ref iTrialRemainDay, ref strLog);
                            if (ret != RetutnValue.HasNotTrial)
                                return ret;
                        }
                }
                else
                {
                    if (bShowMessageBox)
                    {
                        frmMessageBox frm8 = new frmMessageBox();
                        frm8.ShowForm("", "Invalid MachineCode. New MachineCode : " + strMachineCode + " , Old MachineCode : " + ds.m_strMachineCode);
                    }
                }
            }
            return RetutnValue.HasNotLicense;
        }
        /// <summary>
        /// Any text left in strLog by decoding makes the check fail before the result is looked at,
        /// even if that result was HasLicense. The module's display name is fetched only when
        /// dialogs may be shown, because only the dialogs use it.
        /// </summary>
        private static bool CheckLicence(string strConnectionString, string strMachineCode, string strModuleId, bool bShowMessageBox, int iNumber)
        {
            int iTrialRemainDay = 0;
            RetutnValue ret = RetutnValue.HasNotLicense;
            string strLog = "";
            ret = CheckLicence(strConnectionString, strMachineCode, strModuleId, ref iTrialRemainDay, ref strLog, bShowMessageBox, iNumber);
            if (strLog.Length != 0)
            {
                if (bShowMessageBox)
                {
                    frmMessageBox frm3 = new frmMessageBox();
                    frm3.ShowForm("", "Error in Checking Licence." + strLog);
                }
                return false;
            }
            string strModuleName_InFarsi = "";
            if (bShowMessageBox)
            {
                strModuleName_InFarsi = clsTFTools.GetFarsiModule(strConnectionString, strModuleId);
            }
            // Apart from HasLicense, HasTrial is the only outcome that returns true. It shows an
            // informational dialog but does not offer the update path.
            switch (ret)
            {
                case RetutnValue.HasNotLicense:
                    if (bShowMessageBox)
                    {
                        ShowFormAndUpdateLicence(strConnectionString, ret, strMachineCode, strModuleName_InFarsi, iTrialRemainDay);
                    }
                    return false;
                case RetutnValue.HasLicense:
                    return true;
                case RetutnValue.ExpiredLicence:
                    if (bShowMessageBox)
                    {
                        ShowFormAndUpdateLicence(strConnectionString, ret, strMachineCode, strModuleName_InFarsi, iTrialRemainDay);
                    }
                    return false;
                case RetutnValue.ConfilictInNumber:
                    if (bShowMessageBox)
                    {
                        ShowFormAndUpdateLicence(strConnectionString, ret, strMachineCode, strModuleName_InFarsi, iTrialRemainDay);
                    }
                    return false;
                case RetutnValue.HasTrial:
                    if (bShowMessageBox)
                    {
                        frmMessage frm = new frmMessage();
                        frm.Init(ret, strMachineCode, strModuleName_InFarsi, iTrialRemainDay);
                        frm.ShowDialog();
                    }
                    return true;
                case RetutnValue.ExpiredTrial:
                    if (bShowMessageBox)
                    {
                        ShowFormAndUpdateLicence(strConnectionString, ret, strMachineCode, strModuleName_InFarsi, iTrialRemainDay);
                    }
                    return false;
                case RetutnValue.Error:
                    if (bShowMessageBox)
                    {
                        frmMessageBox frm2 = new frmMessageBox();
                        frm2.ShowForm("", "Error in Checking Licence.");
                    }
                    return false;
            }
            // Reached for HasNotTrial, which the switch does not list. The private CheckLicence
            // filters that value out before returning.
            if (bShowMessageBox)
            {
                frmMessageBox frm = new frmMessageBox();
                frm.ShowForm("", "Error in Checking Licence.");
            }
            return false;
        }
        /// <summary>
        /// Shows the licence dialog. If the user asks to fetch a licence, optionally a trial,
        /// DoGetFromSite runs. If the form reports a valid licence entered by the user, that
        /// licence is stored. Returns false when the user does neither.
        /// </summary>
        private static bool ShowFormAndUpdateLicence(string strConnectionString, RetutnValue ret, string strMachineCode, string strModuleName_InFarsi, int iTrialRemainDay)
        {
            frmMessage frm = new frmMessage();
            frm.Init(ret, strMachineCode, strModuleName_InFarsi, iTrialRemainDay);
            frm.ShowDialog();
            if (frm.m_bGetFromSite)
            {
                return DoGetFromSite(strConnectionString, strMachineCode, frm.m_bGetTrial);
            }
            else if (frm.m_bValidLicense)
            {
                return UpdateLicense(strConnectionString, frm.m_strLicense);
            }
            return false;
        }
        /// <summary>
        /// Searches remotely for licences bound to this machine code, and treats an iCount of -2 as
        /// no internet access. When nothing is found (an empty list or an empty code in the first
        /// row), a trial can be requested over TCP. Requesting a trial while a licence already
        /// exists is refused. Otherwise the first row's code is stored.
        /// </summary>
        public static bool DoGetFromSite(string strConnectionString, string strMachineCode, bool bGetTrial)
        {
            string strErr = "";
            int iCount = 0;
            System.Collections.Generic.List<clsSql.clsLicenceTbl> arr = new System.Collections.Generic.List<clsSql.clsLicenceTbl>();
            arr = clsSql.clsLicenceTbl.Search_Remote(strConnectionString, strMachineCode, ref iCount, ref strErr);
            if (iCount == -2)
            {
                frmMessageBox frm = new frmMessageBox();
                frm.ShowForm("error", "No internet access");
                return false;
            }
            else if (arr.Count == 0 || arr[0].m_strLicenceCode.Length == 0)
            {
                if (bGetTrial)
                {
                    string strRetMessage = "";
                    string strLicence = "";
                    clsTcp.clsClient.GetTrialLicence(strConnectionString, strMachineCode, ref strRetMessage);
                    // The trial reply must hold exactly one ':' and, after it, exactly one '|'.
                    // For example, "A:B|C" stores "B", while "A:B" or "A:B|C:D" fails.
                    string[] parts = strRetMessage.Split(':');
                    if (parts.Length == 2)
                    {
                        string[] tmp = parts[1].Split('|');
                        if (tmp.Length == 2)
                            strLicence = tmp[0];
                        else
                        {
                            frmMessageBox frm = new frmMessageBox();
                            // The appended text is strErr from the remote search, not anything
                            // from the TCP reply.
                            frm.ShowForm("", "بروز مشکل در دریافت لایسنس موقت، لطفا با شرکت نورکس تماس بگیرید. 55501234 : " + strErr);
                            return false;
                        }
                    }
                    else
                    {
                        frmMessageBox frm = new frmMessageBox();
                        frm.ShowForm("", "بروز مشکل در دریافت لایسنس موقت، لطفا با شرکت نورکس تماس بگیرید. 55501234 : " + strErr);
                        return false;
                    }
                    return UpdateLicense(strConnectionString, strLicence);
                }
                else
                {
                    frmMessageBox frm = new frmMessageBox();
                    frm.ShowForm("", " لایسنس شما از سایت یافت نشد.");
                    return false;
                }
            }
            else
            {
                if (bGetTrial)
                {
                    frmMessageBox frm = new frmMessageBox();
                    frm.ShowForm("", "شما قبلا از شرکت نورکس لایسنس دریافت نموده اید.");
                    return false;
                }
                else
                {
                    return UpdateLicense(strConnectionString, arr[0].m_strLicenceCode);
                }
            }
        }
        /// <summary>
        /// Writes the code under the key that GetLicenceCode reads, taking it as given. On success
        /// it asks the user to restart the program.
        /// </summary>
        public static bool UpdateLicense(string strConnectionString, string strLicenceCode)
        {
            clsGeneralSetting obj = new clsGeneralSetting(strConnectionString);
            if (obj.UpdateStrValue_WithoutEncription("77fdfb09-adf3-4d3e-a6f1-d660f86030fa", strLicenceCode, 1))
            {
                frmMessageBox frm = new frmMessageBox();
                frm.ShowForm("", "لایسنس شما با موفقیت ثبت شد." + System.Environment.NewLine + "لطفا مجددا برنامه را اجرا نمایید.");
                return true;
            }
            else
            {
                frmMessageBox frm = new frmMessageBox();
                frm.ShowForm("خطا", "بروز خطا در ثبت لایسنس");
                return false;
            }
        }
        /// <summary>
        /// The only wrapper that passes a required count. The others leave iNumber at 0, so any
        /// stored count of zero or more passes the count test.
        /// </summary>
        public static bool CheckVer8Plus(string strConnectionString, bool bMessageBox, int iNumber)
        {
            return Check(strConnectionString, "826136ac-c8ea-4782-917e-3bb5884899be", bMessageBox, iNumber);
        }
        public static bool CheckVer7Plus(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "ad44ef14-8ffb-4639-9f63-981b6a9adf97", bMessageBox);
        }
        public static bool CheckIMS1(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "420cfc1e-7214-4bb0-bf97-a490a5e74f39", bMessageBox);
        }
        public static bool CheckIMS2(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "7138ff6f-a542-4f3c-bea5-111f28123bde", bMessageBox);
        }
        public static bool CheckIMS3(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "80849c37-2346-4529-96a6-844d4d1e49a8", bMessageBox);
        }
        public static bool CheckTelsaFrameWork(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "d0206d6b-2835-41e4-b7e6-22a93422502a", bMessageBox);
        }
        public static bool CheckCallCenterByTcp(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "e7286f5b-84f9-49a6-8fa6-50b83acad8b3", bMessageBox);
        }
        public static bool CheckSMS(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "7004c730-70af-4a7e-a328-a72272672279", bMessageBox);
        }
        public static bool CheckEMail(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "6ced70f7-714f-44fe-b0d5-bbb5d4fa0e50", bMessageBox);
        }
        public static bool CheckTelegram(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "88673308-58f1-4143-af25-3ac44131d7bb", bMessageBox);
        }
        public static bool CheckFax(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "c2a78403-ef95-4a17-b9f2-6437675ce762", bMessageBox);
        }
        public static bool CheckMdc(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "d5add85c-a803-465e-a2f0-5ca7fb6898d7", bMessageBox);
        }
        public static bool CheckAsterisk(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "935658bd-bbdf-4c48-aca2-9095d9fbb2de", bMessageBox);
        }
        public static bool CheckSIP(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "25dcf414-4eee-45a4-96cb-60c6d424cb0e", bMessageBox);
        }
        public static bool CheckEncryption(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "9d997989-4dc9-414a-b337-28eb329d05ce", bMessageBox);
        }
        public static bool CheckIVRAutoCall(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "4b4048a8-1176-4a71-8ac1-e3d0afd2a344", bMessageBox);
        }
        public static bool CheckSupport(string strConnectionString, bool bMessageBox)
        {
            return Check(strConnectionString, "c86cc3da-867c-4dea-8b77-8030ffbf1beb", bMessageBox);
        }
        /// <summary>
        /// Entry point for every wrapper. It rejects a machine code that contains either marker
        /// text, each with its own message; a real code containing those words would be rejected
        /// the same way. An empty code also fails. Only a non-empty code without the markers
        /// reaches the licence check.
        /// </summary>
        public static bool Check(string strConnectionString, string strModuleId, bool bMessageBox, int iNumber = 0)
        {
            string strMachineCode = GetMachineCode(strConnectionString, bMessageBox);
            if (strMachineCode.Contains("BadFormat"))
            {
                if (bMessageBox)
                {
                    frmMessageBox frm = new frmMessageBox();
                    frm.ShowForm("", "Bad format in GeneralSetting.");
                }
                return false;
            }
            else if (strMachineCode.Contains("MoreThan7Days"))
            {
                if (bMessageBox)
                {
                    frmMessageBox frm2 = new frmMessageBox();
                    frm2.ShowForm("", "It is more than 7 days that NorvexServer is not running.");
                }
                return false;
            }
            else if (strMachineCode.Length > 0)
            {
                return CheckLicence(strConnectionString, strMachineCode, strModuleId, bMessageBox, iNumber);
            }
            else
            {
                if (bMessageBox)
                {
                    frmMessageBox frm = new frmMessageBox();
                    frm.ShowForm("", "No MachineCode.");
                }
                return false;
            }
        }
    }
}
