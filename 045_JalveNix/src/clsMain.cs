/*
 * Sets up and opens the calculator window, and holds the calendar and record types and the Persian
 * date conversions used by the data-access code. funcMain stores the connection string and user id
 * in static fields that clsSql reads on every query, so it must run before any clsSql call. It
 * then looks up the caller's full-access flag and shows frmCalculator modally. CDay describes one
 * Gregorian day, with packed Gregorian and Persian date numbers, a Thursday/Friday flag and an
 * optional holiday description.
 */
using System;
using System.Globalization;

using BRADATEC; 


namespace JalveNix
{
    class CDay
    {
        public DateTime m_GDate = new DateTime();
        public int m_iGDate = 0;
        public int m_iPDate = 0;
        public DayOfWeek m_iDay = DayOfWeek.Sunday;
        public bool m_bHoliday = false;
        public bool m_bFridayThursday = false;
        public string m_strDes = "";
        /// <summary>
        /// Packs each date as an integer in yyyymmdd form, so dates order numerically. For example,
        /// 2024-03-05 gives 20240305, and Persian year 1403, month 1, day 1 gives 14030101.
        /// </summary>
        public CDay(DateTime dt)
        {
            m_GDate = dt;

            PersianCalendar pc = new PersianCalendar();
            int year = pc.GetYear(dt);
            int month = pc.GetMonth(dt);
            int day = pc.GetDayOfMonth(dt);

            string strGDate = dt.Year.ToString("0000") + dt.Month.ToString("00") + dt.Day.ToString("00");
            m_iGDate = Convert.ToInt32(strGDate);
            m_iPDate = Convert.ToInt32(year.ToString("0000") + month.ToString("00") + day.ToString("00"));
            m_iDay = dt.DayOfWeek;

            // The flag is set only for these two weekdays. Holidays are marked separately through
            // SetHolyday.
            if (m_iDay == DayOfWeek.Friday || m_iDay == DayOfWeek.Thursday)
                m_bFridayThursday = true;
        }

        /// <summary>
        /// Marks the day as a holiday and keeps its description; it has no way to clear the mark.
        /// </summary>
        public void SetHolyday(string strDes)
        {
            m_bHoliday = true;
            m_strDes = strDes;
        }
    }

    public class clsMain
    {
        public static string m_strConnectionString;
        public static int m_iUserId;

        /// <summary>
        /// The connection string and user id are stored before the access query, because
        /// GetAccessStatus reads m_strConnectionString.
        /// </summary>
        public void funcMain(string strConnectionString, int iUserId,int iUserIdCaller)
        {
            m_strConnectionString = strConnectionString;
            m_iUserId = iUserId;

            bool bIsAdmin = clsSql.GetAccessStatus(iUserIdCaller);
            frmCalculator frm = new frmCalculator(bIsAdmin);
            frm.ShowDialog();
        }


        public class clsPersonel
        {
            public int m_iId;
            public string m_strUserName;
            public int m_iKartNo;
            public string m_strName;

            public clsPersonel(int iId, string strUserName, int iKartNo, string strName)
            {
                m_iId = iId;
                m_strUserName = strUserName;
                m_iKartNo = iKartNo;
                m_strName = strName;
            }
        }

        public class clsCalender
        {
            public string m_strId;
            public string m_strPDate;
            public string m_strGDate;
            public string m_strDes;

            public clsCalender(string strId, string strPDate, string strGDate, string strDes)
            {
                m_strId = strId;
                m_strPDate = strPDate;
                m_strGDate = strGDate;
                m_strDes = strDes;
            }
        }

        public class clsVacationHistory
        {
            public string m_strId;
            public string m_strStartDate;
            public string m_strStopDate;
            public string m_strResult;

            public clsVacationHistory (string strid, string strStartDate, string strStopDate, string strResult)
            {
                m_strId = strid;
                m_strStartDate = strStartDate;
                m_strStopDate = strStopDate;
                m_strResult = strResult;
            }
        }

        /// <summary>
        /// The year is left unpadded, while month and day are zero-padded by checking their string
        /// length, so year 1403, month 1, day 5 becomes "1403/01/05".
        /// </summary>
        public static string ConvertGergoianDateTimeToPersianString(DateTime dt)
        {
            PersianCalendar pc = new PersianCalendar();
            return (pc.GetYear(dt) + "/" +
                (pc.GetMonth(dt).ToString().Length == 1 ? "0" : "") + pc.GetMonth(dt) + "/" +
                (pc.GetDayOfMonth(dt).ToString().Length == 1 ? "0" : "") + pc.GetDayOfMonth(dt));
        }

        /// <summary>
        /// Expects "year/month/day". Any other number of slash-separated parts returns DateTime.Now
        /// instead of failing. Non-numeric parts or an impossible Persian date throw from
        /// Convert.ToInt32 or PersianCalendar.ToDateTime. The result is at midnight.
        /// </summary>
        public static DateTime ConvertPersianStringToGorgianDateTime(string strDate)
        {
            string[] str = strDate.Split('/');
            if (str.Length == 3)
            {
                PersianCalendar pc = new PersianCalendar();
                return (pc.ToDateTime(Convert.ToInt32(str[0]), Convert.ToInt32(str[1]), Convert.ToInt32(str[2]), 0, 0, 0, 0));
            }
            else
                return DateTime.Now;            
        }
    }
}
