/*
 * Static data access for personnel, holidays, worked time and vacation records. Each method builds
 * a SQL string with the ids and dates concatenated into it. It runs that string through
 * clsGeneralTools.FillDataSet or ExecuteCommand, using the connection string that clsMain.funcMain
 * stored. When a read returns false, the method falls back to a default value (false, an empty
 * collection, "", 0 or a blank personnel record), and the error text in strErr is not passed on.
 * Dates sent to the Personnel time and Vacation tables are Persian "yyyy/MM/dd" strings made by
 * clsMain.ConvertGergoianDateTimeToPersianString.
 */
using System;
using System.Data;
using System.Collections.ObjectModel;

using BRADATEC;

namespace JalveNix
{
    class clsSql
    {
        /// <summary>
        /// Returns the first matching row's bFullAccess value. If no row matches or the read fails,
        /// it returns false, so the calculator opens without admin rights.
        /// </summary>
        public static bool GetAccessStatus(int iUserId)
        {
            DataSet dsAccess = new DataSet();
            string strErr = "";
            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, "select bFullAccess from [dbo].[tblIMS_Personnel] where iUserId=" + iUserId.ToString(), ref dsAccess, ref strErr, ""))
            {
                if (dsAccess.Tables[0].Rows.Count > 0)
                {
                    return Convert.ToBoolean(dsAccess.Tables[0].Rows[0]["bFullAccess"]);
                }
            }

            return false;
        }

        /// <summary>
        /// The inner joins keep only personnel who have both a company-person row and a user row,
        /// and the filter keeps only users whose noActive is 0. The display name is chPFName and
        /// chName joined by a space, and the list is sorted by chName.
        /// </summary>
        public static Collection<clsMain.clsPersonel> GetAllPersonel()
        {
            DataSet ds = new DataSet();
            string strErr = "";
            string strCommand = " SELECT p.iUserId , cp.chPFName, cp.chName, u.NickName, p.iKartNo "+
                                " FROM [dbo].[tblIMS_Personnel] as p "+
                                "   inner join [dbo].[tblIMS_CompanyPerson] as cp "+
                                "   on p.iUserId = cp.iId "+
                                "   inner join [dbo].[User] as u "+
                                "   on u.Id = p.iUserId "+
                                " where u.noActive = 0 "+
                                " order by chName ";

            Collection<clsMain.clsPersonel> col = new Collection<clsMain.clsPersonel>();

            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, strCommand, ref ds, ref strErr, ""))
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                    col.Add(new clsMain.clsPersonel(Convert.ToInt32(ds.Tables[0].Rows[i]["iUserId"].ToString()),
                        ds.Tables[0].Rows[i]["NickName"].ToString(), Convert.ToInt32(ds.Tables[0].Rows[i]["iKartNo"].ToString()),
                        ds.Tables[0].Rows[i]["chPFName"].ToString() + " " + ds.Tables[0].Rows[i]["chName"].ToString()));
            }

            return col;
        }

        /// <summary>
        /// Takes the first row after sorting by StopDate descending, so the result is the greatest
        /// StopDate as the database orders that column. The value comes back as its raw text, or ""
        /// when the user has no vacation rows or the read fails.
        /// </summary>
        public static string GetLastStopDate(int iUserId)
        {
            DataSet ds = new DataSet();
            string strErr = "";

            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, "select * from [dbo].[tblIMS_Vacation] where UserId=" + iUserId.ToString()+"  order by StopDate desc ", ref ds, ref strErr, ""))
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return ds.Tables[0].Rows[0]["StopDate"].ToString();
                }
            }

            return "";
        }

        /// <summary>
        /// The range bounds are packed as yyyymmdd integers so each holiday can be range-checked
        /// with plain integer comparisons. For example, 2024-03-05 gives 20240305.
        /// </summary>
        public static Collection<clsMain.clsCalender> GetOffDays(DateTime dtStart, DateTime dtStop)
        {
            int iStart = dtStart.Year * 10000 + dtStart.Month * 100 + dtStart.Day;
            int iStop = dtStop.Year * 10000 + dtStop.Month * 100 + dtStop.Day;

            Collection<clsMain.clsCalender> col = new Collection<clsMain.clsCalender>();

            DataSet ds = new DataSet();
            string strErr = "";
            System.Globalization.PersianCalendar pc = new System.Globalization.PersianCalendar();
            int iSobj = pc.GetYear(dtStart);
            int iEobj = pc.GetYear(dtStop);

            string strtempYear = "";
            // Selects whole Persian years covering the range. Start year 1402 and stop year 1403
            // give " iYear=1402 or  iYear=1403". The year filter is coarse, so the rows are
            // narrowed to the exact range below.
            for(int i=iSobj; i<=iEobj; i++)
            {
                strtempYear += strtempYear.Length == 0 ? "" : " or ";
                strtempYear += " iYear=" + i.ToString();
            }

            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, "select * from [dbo].[tblIMS_Calendar] where (" + strtempYear + ") and bHoliday = 1 order by chDate", ref ds, ref strErr, ""))
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    // chMDate is parsed with Convert.ToDateTime under the current culture.
                    // Holidays are kept only when they fall inside the inclusive range and are not
                    // Fridays.
                    DateTime dt = Convert.ToDateTime(ds.Tables[0].Rows[i]["chMDate"].ToString ());
                    int iTemp = dt.Year * 10000 + dt.Month * 100 + dt.Day;
                    if (iTemp >= iStart && iTemp <= iStop && dt.DayOfWeek != DayOfWeek.Friday)
                    {
                        col.Add(new clsMain.clsCalender (ds.Tables[0].Rows[i]["TF_Id"].ToString (),ds.Tables[0].Rows[i]["chDate"].ToString (),ds.Tables[0].Rows[i]["chMDate"].ToString (),ds.Tables[0].Rows[i]["chDes"].ToString ()));
                    }
                }
            }

            return col;
        }

        /// <summary>
        /// Selects rows for the card number whose chDate text lies between the two Persian strings,
        /// inclusive. This text comparison matches date order because month and day are
        /// zero-padded.
        /// </summary>
        public static float GetAllPersonelTime(int iKartNo, DateTime dtStart, DateTime dtStop)
        {
            string strStart = clsMain.ConvertGergoianDateTimeToPersianString(dtStart);
            string strStop = clsMain.ConvertGergoianDateTimeToPersianString(dtStop);

            DataSet ds = new DataSet();
            string strErr = "";
            double dblResult = 0;
            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, "select * from [dbo].[tblIMS_PersonnelTime] where iKartNo=" + iKartNo.ToString() + " and chDate >= '"+strStart+"' and chDate <= '"+strStop+"'", ref ds, ref strErr, ""))
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    string iTemp = ds.Tables[0].Rows[i]["chDef"].ToString();
                    string[] strTime = iTemp.Split(':');

                    // Only "hours:minutes" values are summed. Anything without exactly one colon
                    // is skipped.
                    if (strTime.Length == 2)
                    {
                        dblResult +=  Convert.ToDouble(strTime[0])*60 + Convert.ToDouble(strTime[1]);
                    }
                }

                // The total in minutes is turned into hours. For example, "7:30" and "1:15" give
                // 450 + 75 = 525 minutes, which is 8.75.
                return (float)(dblResult/60);
            }

            return 0;
        }

        /// <summary>
        /// Starts from a blank record with id 0. It is filled only when exactly one active user
        /// matches, so both no match and several matches return the blank record.
        /// </summary>
        public static clsMain.clsPersonel GetPersonel(int iUserId)
        {
            clsMain.clsPersonel res = new clsMain.clsPersonel(0, "", 0, "");
            DataSet ds = new DataSet();
            string strErr = "";
            string strSql = " SELECT p.iUserId , cp.chPFName, cp.chName, u.NickName, p.iKartNo "+
                            " FROM [dbo].[tblIMS_Personnel] as p "+
                            "   inner join [dbo].[tblIMS_CompanyPerson] as cp "+
                            "   on p.iUserId = cp.iId "+
                            "   inner join [dbo].[User] as u "+
                            "   on u.Id = p.iUserId "+
                            " where u.noActive = 0 and p.iUserId="+iUserId.ToString ();

            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, strSql, ref ds, ref strErr, ""))
            {
                if (ds.Tables[0].Rows.Count == 1)
                {
                    res.m_iId = Convert.ToInt32(ds.Tables[0].Rows[0]["iUserId"].ToString());
                    res.m_strUserName = ds.Tables[0].Rows[0]["NickName"].ToString();
                    res.m_iKartNo = Convert.ToInt32(ds.Tables[0].Rows[0]["iKartNo"].ToString());
                    res.m_strName = ds.Tables[0].Rows[0]["chPFName"].ToString() + " " + ds.Tables[0].Rows[0]["chName"].ToString();
                }
            }

            return res;
        }

        public static bool InsertIntoDB(int iUserId, DateTime dtStart, DateTime dtStop, string strResult)
        {
            string strErr = "";
            string strStart = clsMain.ConvertGergoianDateTimeToPersianString(dtStart);
            string strStop = clsMain.ConvertGergoianDateTimeToPersianString(dtStop);
            // Doubling single quotes keeps the result text inside its SQL string literal, and null
            // is stored as an empty string.
            string strSafeResult = (strResult ?? "").Replace("'", "''");

            // The start and stop dates are stored as Persian "yyyy/MM/dd" strings. The return
            // value is ExecuteCommand's success flag.
            return clsGeneralTools.ExecuteCommand(clsMain.m_strConnectionString, "insert into [dbo].[tblIMS_Vacation] (UserId, StartDate, StopDate, Result) values (" + iUserId.ToString() + ", '" + strStart + "', '" + strStop + "', '" + strSafeResult + "')", ref strErr, "");
        }

        public static bool DeleteFromDB(string strId)
        {
            string strErr = "";
            // TF_Id is compared as quoted text, and the id gets the same quote doubling as the
            // result text in InsertIntoDB. The ids come from the text that GetVactionHistory puts
            // in m_strId.
            string strSafeId = (strId ?? "").Replace("'", "''");
            return clsGeneralTools.ExecuteCommand(clsMain.m_strConnectionString, "delete from [dbo].[tblIMS_Vacation] where TF_Id='" + strSafeId + "'", ref strErr, "");
        }

        /// <summary>
        /// Returns every vacation row of the user with all four columns as text, in the order the
        /// database returns them, since the query has no ORDER BY. A failed read gives an empty
        /// collection.
        /// </summary>
        public static Collection<clsMain.clsVacationHistory> GetVactionHistory(int iUserId)
        {
            Collection<clsMain.clsVacationHistory> col = new Collection<clsMain.clsVacationHistory>();

            DataSet ds = new DataSet();
            string strErr = "";

            if (clsGeneralTools.FillDataSet(clsMain.m_strConnectionString, "select * from [dbo].[tblIMS_Vacation] where UserId=" + iUserId.ToString(), ref ds, ref strErr, ""))
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                    col.Add(new clsMain.clsVacationHistory(ds.Tables[0].Rows[i]["TF_Id"].ToString(),
                        ds.Tables[0].Rows[i]["StartDate"].ToString(), ds.Tables[0].Rows[i]["StopDate"].ToString(), 
                        ds.Tables[0].Rows[i]["Result"].ToString()));
            }

            return col;
        }
    }
}
