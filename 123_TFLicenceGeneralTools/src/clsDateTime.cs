/*
 * Provides formatting, parsing and conversion helpers between Gregorian and Persian dates.
 * clsCheck uses them to stamp the stored machine code and to turn a licence date string into
 * remaining days. Persian dates travel in plain DateTime values whose year, month and day fields
 * hold the Persian numbers. Only ConvertPersianDateToGorgianDate turns such a value back into a
 * real instant, through PersianCalendar.
 */
using System;
namespace TFLicenceGeneralTools
{
    public class clsDateTime
    {
        /// <summary>
        /// Month and day are padded to two digits but the year is not. For example, year 5, month
        /// 3, day 7 gives "5/03/07".
        /// </summary>
        public static string ConvertPersianDateToString(DateTime dt)
        {
            return dt.Year.ToString() + "/" + (dt.Month.ToString().Length == 1 ? "0" : "") + dt.Month.ToString() + "/" +
                   (dt.Day.ToString().Length == 1 ? "0" : "") + dt.Day.ToString();
        }

        public static string ConvertGorgianDateToString(DateTime dt)
        {
            return dt.Year.ToString() + "/" + (dt.Month.ToString().Length == 1 ? "0" : "") + dt.Month.ToString() + "/" +
                   (dt.Day.ToString().Length == 1 ? "0" : "") + dt.Day.ToString();
        }

        public static DateTime ConvertStringToPersianDate(string strDt)
        {
            System.Globalization.PersianCalendar p = new
                System.Globalization.PersianCalendar();
            string date = strDt;
            // Accepts '/' or '-' as separators. The resulting time of day is midnight.
            string[] parts = date.Split('/', '-');
            return new DateTime(Convert.ToInt32(parts[0]), Convert.ToInt32(parts[1]), Convert.ToInt32(parts[2]));
        }

        /// <summary>
        /// Returns the current time unless the string splits into exactly three '/' parts.
        /// </summary>
        public static DateTime ConvertStringToGorgianDate(string strDt)
        {
            string[] parts = strDt.Split('/');
            if(parts.Length==3)
            {
                return new DateTime(Convert.ToInt32(parts[0]), Convert.ToInt32(parts[1]), Convert.ToInt32(parts[2]));
            }
            return DateTime.Now;
        }

        public static DateTime ConvertGorgianDateToPersianDate(DateTime gDt)
        {
            System.Globalization.PersianCalendar p = new
                System.Globalization.PersianCalendar();
            // The fields of the result hold Persian numbers, and the time of day is dropped.
            DateTime dt = new DateTime(p.GetYear(gDt), p.GetMonth(gDt), p.GetDayOfMonth(gDt));
            return dt;
        }

        public static DateTime ConvertPersianDateToGorgianDate(DateTime pDt)
        {
            System.Globalization.PersianCalendar p = new
                System.Globalization.PersianCalendar();
            // The input fields are read as Persian values, and the time of day is kept.
            return p.ToDateTime(pDt.Year, pDt.Month, pDt.Day, pDt.Hour, pDt.Minute, pDt.Second, pDt.Millisecond);
        }

        public static DateTime GetNextWeekInGorgianDate()
        {
            // desiredDayOfWeek minus currentDayOfWeek is always 7, so the result is now plus seven
            // days with the time kept.
            int currentDayOfWeek = (int)DateTime.Now.DayOfWeek;
            int desiredDayOfWeek = currentDayOfWeek + 7;
            return DateTime.Now.AddDays(desiredDayOfWeek - currentDayOfWeek);
        }

        public static DateTime GetNextWeekInPersianDate()
        {
            int currentDayOfWeek = (int)DateTime.Now.DayOfWeek;
            int desiredDayOfWeek = currentDayOfWeek + 7;
            return ConvertGorgianDateToPersianDate(DateTime.Now.AddDays(desiredDayOfWeek - currentDayOfWeek));
        }
    }
}
