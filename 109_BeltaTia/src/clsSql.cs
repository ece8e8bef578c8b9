/*
 * Handles all SQL Server access for the service. Each call opens its own connection from the
 * stored connection string, and query failures are caught and reported through the ref strLog
 * message with a false, null or fallback return value. Besides reading settings and pending calls,
 * it validates the fax licence by decrypting a settings row and comparing an expiry date, stored
 * in the Persian calendar, with today. It also records detection results in OfflineCallInfo and
 * OfflineFax.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;

namespace BeltaTia
{
    class clsSql
    {
        private string m_strConnectionString = "";
        public clsSql(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Returns true if a connection opens. On failure the exception message comes back through
        /// strLog.
        /// </summary>
        public bool CheckConnectionString(ref string strLog)
        {
            SqlConnection conn = new SqlConnection(m_strConnectionString);
            try
            {
                conn.Open();
                return true;
            }
            catch (Exception ex)
            {
                strLog = ex.Message;
                return false;
            }
        }

        /// <summary>
        /// Returns a new random Guid as text. It is used as the FaxID that links an OfflineFax row
        /// to its call.
        /// </summary>
        public string CreateGuid()
        {
            Guid guid = new Guid("dddddddd-dddd-dddd-dddd-dddddddddddd");
            guid = Guid.NewGuid();

            return guid.ToString();
        }

        /// <summary>
        /// Parses year/month/day into a DateTime that holds those Persian numbers unchanged;
        /// ConvertPersianDateToGorgianDate later turns them into a real date. Any other number of
        /// parts falls back to today's Persian date. Because the intermediate DateTime uses
        /// Gregorian month lengths, Persian day 31 of month 2 throws here.
        /// </summary>
        private DateTime ConvertStringToPersianDate(string strDt)
        {
            string[] strArr = strDt.Split('/');
            if (strArr.Length == 3)
            {
                return new DateTime(Convert.ToInt32(strArr[0]), Convert.ToInt32(strArr[1]), Convert.ToInt32(strArr[2]));
            }
            else
                return ConvertGorgianDateToPersianDate(DateTime.Now);
        }

        /// <summary>
        /// Copies the Persian year, month, day and time of a real date into a plain DateTime,
        /// matching the form that ConvertStringToPersianDate returns.
        /// </summary>
        private DateTime ConvertGorgianDateToPersianDate(DateTime gDt)
        {
            PersianCalendar pc = new PersianCalendar();
            return new DateTime(pc.GetYear(gDt),
                                pc.GetMonth(gDt),
                                pc.GetDayOfMonth(gDt),
                                pc.GetHour(gDt),
                                pc.GetMinute(gDt),
                                pc.GetSecond(gDt),
                                (int)pc.GetMilliseconds(gDt));
        }

        /// <summary>
        /// Reads the Persian fields back out and asks PersianCalendar for the Gregorian DateTime
        /// they denote.
        /// </summary>
        private DateTime ConvertPersianDateToGorgianDate(DateTime pDt)
        {
            PersianCalendar pc = new PersianCalendar();
            return pc.ToDateTime(pDt.Year,
                                 pDt.Month,
                                 pDt.Day,
                                 pDt.Hour,
                                 pDt.Minute,
                                 pDt.Second,
                                 pDt.Millisecond);
        }


        /// <summary>
        /// The decrypted code must contain exactly one '|'. The part before it holds entries
        /// separated by '&amp;', each written as moduleId@year/month/day. The first entry whose id
        /// matches GetFaxModulId, ignoring case, decides the result, and entries without exactly
        /// one '@' are skipped.
        /// </summary>
        public bool HasLicence(ref string strLog)
        {
            string strSql = " select *  from [dbo].[TF_GeneralSetting]  where tfpointer = '77fdfb09-adf3-4d3e-a6f1-d660f86030fa' ";
            DataTable dt = FillDataTable(strSql, ref strLog);
            if (dt == null)
            {
                strLog = "DataTable is null, " + strLog;
                return false;
            }
            else
            {
                if (dt.Rows.Count == 0)
                {
                    strLog = "DataTable has no rows.";
                    return false;
                }
                else
                {
                    string strValue = dt.Rows[0]["strValue"].ToString();
                    // A value that is not valid Base64 ciphertext throws out of this method.
                    string strCode = clsStringCipher.Decrypt(strValue, "PASSPHRASE_PLACEHOLDER");
                    string strFaxModulId = GetFaxModulId();

                    string[] strCode1 = strCode.Split('|');
                    if (strCode1.Length == 2)
                    {
                        string[] strCode2 = strCode1[0].Split('&');
                        for (int i = 0; i < strCode2.Length; i++)
                        {
                            string[] strCode3 = strCode2[i].Split('@');
                            if (strCode3.Length == 2)
                            {
                                string strLicModuleId = strCode3[0];
                                string strDate = strCode3[1];

                                if (strLicModuleId.ToUpper() == strFaxModulId.ToUpper())
                                {
                                    DateTime licenceDate = ConvertStringToPersianDate(strDate);
                                    DateTime licenceGoranDate = ConvertPersianDateToGorgianDate(licenceDate);
                                    // The cast truncates toward zero, so the licence stays valid
                                    // through the whole expiry day. For example, at 10:00 on the
                                    // expiry day the difference is -0.42 days, which becomes 0 and
                                    // passes the test.
                                    int Days = (int)(licenceGoranDate - System.DateTime.Now).TotalDays;
                                    if (Days >= 0)
                                    {
                                        strLog = "License is OK";
                                        return true;
                                    }
                                    else
                                    {
                                        strLog = "Licence is out of Date";
                                        return false;
                                    }
                                }
                            }
                        }

                        strLog = "There is no Fax License";
                        return false;
                    }
                    else
                    {
                        strLog = "Bad format for LicenseCode";
                        return false;
                    }
                }
            }
        }

        private string GetFaxModulId()
        {
            return "c2a78403-ef95-4a17-b9f2-6437675ce762";
        }

        /// <summary>
        /// Selects calls whose IsFax is still null. Each full path is the location's base path plus
        /// the file name plus an extension chosen by SaveType: 0 or 1 gives .BIN, 6 gives .MP3 and
        /// anything else gives .WAV. The inner joins leave out calls that lack a matching path,
        /// channel or record-server row.
        /// </summary>
        public DataTable GetCallInfo(ref string strLog)
        {
            string strSql = " select p.Path +          i.[FileName] +  " + 
                            " CASE i.SaveType    " + 
                            "            WHEN 0 THEN '.BIN'         " +  
                            "            WHEN 1 THEN '.BIN' " +  
                            "             WHEN 6 THEN '.MP3' " +
                            "            ELSE '.WAV'    " + 
                            " END as Path , " +
                            " i.[TF_Id], i.[ChannelID]  from  [dbo].[OfflineCallInfo] i  " +  
                            "   inner join OfflinePath p  on  i.[LocationID] = p.[TF_Id]   "  +  
                            "    inner join OfflineChannel c on c.ChannelId = i.ChannelId   " +
                            "   inner join OfflineRecordServers rs on   rs.[ServerId] = i.[RecordServerID]  " +  
                            " where IsFax is null";
            return FillDataTable(strSql, ref strLog);
        }

        /// <summary>
        /// Returns true only when the channel row exists and its FaxDetection value converts to
        /// true. A query error or a missing row returns false. A null value becomes an empty
        /// string, which Convert.ToBoolean rejects by throwing.
        /// </summary>
        public bool GetFaxDetectionSetting(int iChannelId, ref string strLog)
        {
            DataTable dt = FillDataTable("select * from [dbo].[OfflineChannel] where ChannelID=" + iChannelId.ToString(), ref strLog);
            if (dt == null) return false;
            else if (dt.Rows.Count == 0)
            {
                return false;
            }
            else
            {
                return Convert.ToBoolean(dt.Rows[0]["FaxDetection"].ToString());
            }
        }

        /// <summary>
        /// An empty strFaxId updates only the call row. Otherwise the OfflineFax row is inserted
        /// first, and the call is updated only if that insert succeeded, so this method never
        /// writes a FaxID whose OfflineFax insert failed.
        /// </summary>
        public bool SetIsFax(string strCallInfoId, int iFaxStatus, string strFaxId, int iPageNumber, string strProtocol, ref string strLog)
        {
            bool bRet = true;
            if (strFaxId.Length == 0)
            {
                bRet &= UpdateCallInfo(strCallInfoId, strFaxId, iFaxStatus, strProtocol, ref strLog);
            }
            else 
            {
                if (InsertIntoOfflineFax(strFaxId, iPageNumber, strProtocol, ref strLog))
                {
                    bRet &= UpdateCallInfo(strCallInfoId, strFaxId, iFaxStatus, strProtocol, ref strLog);
                }
                else bRet = false;
            }
            return bRet;
        }

        /// <summary>
        /// Result is always stored as 2 and PageNo as the page count.
        /// </summary>
        private bool  InsertIntoOfflineFax(string strFaxId, int iPageNumber, string strDescription, ref string strLog)
        {
            return ExecutNonQuery("insert into [dbo].[OfflineFax] (FaxID, Result, PageNo) values (@FaxID, 2, " + iPageNumber.ToString() + ")",
                new SqlParameter[] { new SqlParameter("@FaxID", strFaxId) }, ref strLog);
        }

        private bool UpdateCallInfo (string strCallInfoId, string strFaxId, int iFaxStatus, string strComment, ref string strLog)
        {
            return ExecutNonQuery("update [dbo].[OfflineCallInfo] set IsFax=" + 
                iFaxStatus + (strFaxId.Length == 0 ? "" : ", FaxID=@FaxID") + (strComment.Length == 0 ? "" :  ", Comment=@Comment") + " where TF_Id=@TF_Id",
                new SqlParameter[] {
                    new SqlParameter("@FaxID", strFaxId),
                    new SqlParameter("@Comment", "Fax : " + strComment),
                    new SqlParameter("@TF_Id", strCallInfoId) }, ref strLog);

        }

        /// <summary>
        /// Falls back to "local" when the query fails or finds no row. For the server name, that
        /// value makes FaxService read recordings through local paths.
        /// </summary>
        public string GetFileServerName(ref string strLog)
        {
            string strSql = " select *  from [ElriRix].[dbo].[TF_GeneralSetting]  where tfpointer='5c8c059c-b815-4c0b-9fc2-8f2d67289dbb' ";
            DataTable dt = FillDataTable(strSql, ref strLog);
            if (dt == null) return  "local";
            else
            {
                if (dt.Rows.Count == 0) return "local";
                else return dt.Rows[0]["StrValue"].ToString();
            }
        }

        /// <summary>
        /// Uses the same lookup and "local" fallback as GetFileServerName, for the user name.
        /// </summary>
        public string GetFileServerUser(ref string strLog)
        {
            string strSql = " select *  from [ElriRix].[dbo].[TF_GeneralSetting]  where tfpointer='69be0beb-c101-4c00-99f3-cb5067f0bacd' ";
            DataTable dt = FillDataTable(strSql, ref strLog);
            if (dt == null) return  "local";
            else
            {
                if (dt.Rows.Count == 0) return "local";
                else return dt.Rows[0]["StrValue"].ToString();
            }
        }

        /// <summary>
        /// Uses the same lookup and "local" fallback, for the encrypted password. A "local"
        /// fallback is then passed to Decrypt in FaxService.
        /// </summary>
        public string GetFileServerPassword(ref string strLog)
        {
            string strSql = " select *  from [ElriRix].[dbo].[TF_GeneralSetting]  where tfpointer='342c0211-6e0d-49d4-a366-46946009584d' ";
            DataTable dt = FillDataTable(strSql, ref strLog);
            if (dt == null) return  "local";
            else
            {
                if (dt.Rows.Count == 0) return "local";
                else return dt.Rows[0]["StrValue"].ToString();
            }
        }

        /// <summary>
        /// SqlDataAdapter opens and closes its own connection during Fill. On error the message
        /// goes to strLog and null is returned, which callers test for.
        /// </summary>
        private DataTable FillDataTable(string strSelect, ref string strLog)
        {
            DataTable dt = new DataTable();
            SqlDataAdapter cmd = new SqlDataAdapter(strSelect, m_strConnectionString);
            try
            {
                cmd.Fill(dt);
                return dt;
            }
            catch (Exception ex)
            {
                strLog =  ex.Message;
                return null;
            }
        }

        /// <summary>
        /// Runs one command on a new connection, and the parameter names must match those used in
        /// strCommand. Returns false with the message in strLog if opening the connection or
        /// executing the command fails.
        /// </summary>
        private bool ExecutNonQuery(string strCommand, SqlParameter[] parameters, ref string strLog)
        {
            SqlCommand cm = new SqlCommand();
            cm.Connection = new SqlConnection(m_strConnectionString);
            cm.CommandText = strCommand;
            cm.Parameters.AddRange(parameters);
            try
            {
                cm.Connection.Open();
                cm.ExecuteNonQuery();
                cm.Connection.Close();
                return true;
            }
            catch(Exception ex)
            {
                strLog = ex.Message;
                return false;
            }
        }

        
    }
}
