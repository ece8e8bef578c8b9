/*
 * Formats the current moment or a given DateTime as Persian calendar text, splits date and time
 * strings into their parts, and converts Persian date strings back to DateTime. The nested Date
 * and Time classes read DateTime.Now on each call, while YYYYMMDD, YYMMDD and the converters use
 * one shared static PersianCalendar. Day and month names come from GetDayOfWeekName and
 * GetMonthName. One-digit numbers are padded by prefixing "0" to their text. The parsing methods
 * report failure through a bool result and out parameters rather than by throwing.
 */
using System;
using System.Globalization;

namespace Generals {
	/// <summary>
	/// ████
	/// </summary>
	public class CPersianCalendar {
		/// <summary>
		/// ýõ▓ýõ▓ýõ▓ýõ▓
		/// </summary>
		private static readonly PersianCalendar PersianCalendar = new PersianCalendar();

		/// <summary>
		/// ýõ▓
		/// </summary>
		public static class Date {
			/// <summary>
			/// ýõ▓ýõ▓ýõ▓ýõ▓/ýõ▓ýõ▓/ýõ▓ýõ▓
			/// </summary>
			public static string YearMonthDay() {
				// Each part is read from DateTime.Now separately and padded to two digits when its
				// text has one character, so month 7 and day 5 appear as "07" and "05"; the year
				// is left unpadded.
				var persianCalendar = new PersianCalendar();
				var year = persianCalendar.GetYear(DateTime.Now).ToString();
				var month = persianCalendar.GetMonth(DateTime.Now).ToString();
				var day = persianCalendar.GetDayOfMonth(DateTime.Now).ToString();

				if (month.ToString().Length == 1)
					month = "0" + month;
				if (day.ToString().Length == 1)
					day = "0" + day;

				var dateString = year + "/" + month + "/" + day;
				return dateString;
			} // YearMonthDay()

			/// <summary>
			/// ýõ▓ýõ▓ýõ▓ýõ▓
			/// </summary>
			public static string Year() {
				// The year is returned as plain integer text with no padding.
				var persianCalendar = new PersianCalendar();
				var year = persianCalendar.GetYear(DateTime.Now).ToString();

				return year;
			} // Year()

			/// <summary>
			/// ýõ▓ýõ▓
			/// </summary>
			public static string Month() {
				// GetMonth gives 1..12; one-digit months are padded, so 3 becomes "03".
				var persianCalendar = new PersianCalendar();
				var month = persianCalendar.GetMonth(DateTime.Now).ToString();

				if (month.ToString().Length == 1)
					month = "0" + month;

				return month;
			} // Month()

			/// <summary>
			/// ýõ▓ýõ▓
			/// </summary>
			public static string Day() {
				// GetDayOfMonth gives 1..31; one-digit days are padded, so 9 becomes "09".
				var persianCalendar = new PersianCalendar();
				var day = persianCalendar.GetDayOfMonth(DateTime.Now).ToString();

				if (day.ToString().Length == 1)
					day = "0" + day;

				return day;
			} // Day()

			/// <summary>
			/// ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓
			/// </summary>
			public static string DayOfWeekName() {
				var persianCalendar = new PersianCalendar();
				// GetDayOfWeek returns a System.DayOfWeek in which Sunday is 0, so adding 1 moves
				// it onto GetDayOfWeekName's 1..7 range, with Saturday (6) becoming 7.
				return GetDayOfWeekName(Convert.ToInt32(persianCalendar.GetDayOfWeek(DateTime.Now)) + 1);
			} // DayOfWeekName()

			/// <summary>
			/// ýõ▓ýõ▓
			/// </summary>
			public static int DayOfWeek() {
				var persianCalendar = new PersianCalendar();
				// Unlike DayOfWeekName this returns the raw System.DayOfWeek number with no +1
				// shift, so Sunday is 0 and Saturday 6; a caller passing it to GetDayOfWeekName
				// must add 1 first.
				return Convert.ToInt32(persianCalendar.GetDayOfWeek(DateTime.Now));
			} // DayOfWeek()

			/// <summary>
			/// ýõ▓ýõ▓ýõ▓ýõ▓
			/// </summary>
			public static string MonthName() {
				var persianCalendar = new PersianCalendar();
				// GetMonth yields 1..12, which is exactly the range GetMonthName recognizes.
				return GetMonthName(persianCalendar.GetMonth(DateTime.Now));
			} // MonthName()
		}

		/// <summary>
		/// ýõ▓ýõ▓
		/// </summary>
		public static class Time {
			/// <summary>
			/// ýõ▓ýõ▓:ýõ▓ýõ▓:ýõ▓ýõ▓
			/// </summary>
			public static string HourMinuteSecond() {
				// Time comes from the ordinary DateTime clock in 24-hour form, so no calendar
				// conversion is involved; each one-digit part gets a leading zero, so 9:05:03
				// becomes "09:05:03".
				var hour = DateTime.Now.Hour.ToString().Length == 1 ? "0" + DateTime.Now.Hour.ToString() : DateTime.Now.Hour.ToString();
				var minute = DateTime.Now.Minute.ToString().Length == 1 ? "0" + DateTime.Now.Minute.ToString() : DateTime.Now.Minute.ToString();
				var second = DateTime.Now.Second.ToString().Length == 1 ? "0" + DateTime.Now.Second.ToString() : DateTime.Now.Second.ToString();

				return hour + ":" + minute + ":" + second;
			} // HourMinuteSecond()

			/// <summary>
			/// ýõ▓ýõ▓:ýõ▓ýõ▓
			/// </summary>
			public static string HourMinute() {
				// Same padding as HourMinuteSecond without the seconds part, so 14:07 becomes
				// "14:07".
				var hour = DateTime.Now.Hour.ToString().Length == 1 ? "0" + DateTime.Now.Hour.ToString() : DateTime.Now.Hour.ToString();
				var minute = DateTime.Now.Minute.ToString().Length == 1 ? "0" + DateTime.Now.Minute.ToString() : DateTime.Now.Minute.ToString();

				return hour + ":" + minute;
			} // HourMinute()
		}

		#region ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓
		/// <summary>
		/// ýõ▓ýõ▓ýõ▓ýõ▓/ýõ▓ýõ▓/ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓
		/// </summary>
		public static string YYYYMMDD(DateTime dUser) {
			// Uses the shared static PersianCalendar with the caller's DateTime instead of
			// DateTime.Now; month and day are padded to two digits, the year is not.
			string year = PersianCalendar.GetYear(dUser).ToString();
			string month = PersianCalendar.GetMonth(dUser).ToString();
			string day = PersianCalendar.GetDayOfMonth(dUser).ToString();

			if (month.ToString().Length == 1) month = "0" + month;
			if (day.ToString().Length == 1) day = "0" + day;

			string dateString = year + "/" + month + "/" + day;
			return dateString;
		} // YYYYMMDD()

		/// <summary>
		/// ýõ▓ýõ▓ýõ▓ýõ▓/ýõ▓ýõ▓/ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓
		/// </summary>
		public static string YYMMDD(DateTime dUser) {
			// Remove(0, 2) drops the first two characters of the year text, so a four-digit year
			// keeps only its last two digits; month and day are padded as in YYYYMMDD.
			string year = PersianCalendar.GetYear(dUser).ToString().Remove(0, 2);
			string month = PersianCalendar.GetMonth(dUser).ToString();
			string day = PersianCalendar.GetDayOfMonth(dUser).ToString();

			if (month.ToString().Length == 1) month = "0" + month;
			if (day.ToString().Length == 1) day = "0" + day;

			string dateString = year + "/" + month + "/" + day;
			return dateString;
		} // YYMMDD()

		/// <summary>
		/// ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓, ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓.
		/// </summary>
		public string YYYYMMMMDD(DateTime dUser) {
			// Declared as an instance method, so it needs a CPersianCalendar object even though it
			// uses only static members. The month is spelled out by name, and only the day is
			// padded.
			string year = PersianCalendar.GetYear(dUser).ToString();
			string month = GetMonthName(PersianCalendar.GetMonth(dUser));
			string day = PersianCalendar.GetDayOfMonth(dUser).ToString();

			string weekName = CPersianCalendar.GetDayOfWeekName(Convert.ToInt32(PersianCalendar.GetDayOfWeek(dUser)) + 1);

			if (day.ToString().Length == 1) day = "0" + day;
			// Output order is weekday name, day, month name, year, separated by single spaces.
			string dateString = weekName + " " + day + " " + month + " " + year;
			return dateString;
		} // YYYYMMMMDD()
		#endregion

		/// <summary>
		/// ý>û ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓
		/// 
		/// Decoding a time from ýõ▓ýõ▓:ýõ▓ýõ▓:ýõ▓ýõ▓ or other formats to hh, mm, ss values
		/// </summary>
		public static bool DecodeTime(string StTime, string TimeFormat, out string stHour, out string stMinute, out string stSecond) {
			// All outputs start empty, so any early return leaves the parts not yet found as "".
			stHour = "";
			stMinute = "";
			stSecond = "";
			try {
				// With no format, the text is split at successive colons, and parsing stops at the
				// first missing colon while still returning true; "7:30" gives hour "7", minute
				// "30", second "". Text after a third colon is dropped: "1:2:3:4" gives second
				// "3".
				if (TimeFormat == "") {
					var p = StTime.IndexOf(":", StringComparison.InvariantCulture);
					if (p == -1) {
						stHour = StTime;
						return true;
					}
					stHour = StTime.Substring(0, p);
					StTime = StTime.Remove(0, p + 1);
					p = StTime.IndexOf(":", StringComparison.InvariantCulture);
					if (p == -1) {
						stMinute = StTime;
						return true;
					}
					stMinute = StTime.Substring(0, p);
					StTime = StTime.Remove(0, p + 1);
					p = StTime.IndexOf(":", StringComparison.InvariantCulture);
					if (p == -1) {
						stSecond = StTime;
						return true;
					}
					stSecond = StTime.Substring(0, p);
				} else {
					// Named formats read two characters at fixed offsets and never check the
					// separators, so fields must be exactly two digits. Too-short input throws
					// inside the try and yields false. A format matching no case leaves all
					// outputs empty and still returns true.
					switch (TimeFormat) {
						case "hh:mm:ss":
							stHour = StTime.Substring(0, 2);
							stMinute = StTime.Substring(3, 2);
							stSecond = StTime.Substring(6, 2);
							break;
						case "hh:mm":
							stHour = StTime.Substring(0, 2);
							stMinute = StTime.Substring(3, 2);
							stSecond = "";
							break;
						case "mm:ss":
							stHour = "";
							stMinute = StTime.Substring(0, 2);
							stSecond = StTime.Substring(3, 2);
							break;
					}
				}
			} catch {
				// Also catches the exception from a null StTime in the colon-splitting branch,
				// turning it into a false result.
				return false;
			}
			return true;
		} // DecodeTime()

		/// <summary>
		/// ý>û ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓/ýõ▓ýõ▓/ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓, ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓, ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ ýõ▓ýõ▓ýõ▓/ýõ▓ýõ▓/ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ ý▓ ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓.
		/// 
		/// Decode ýõ▓ýõ▓ýõ▓ým/ýõ▓ýõ▓/ýõ▓ýõ▓ý┤ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ ý▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓, ýõ▓ýõ▓ýõ▓ýõ▓ý╕ ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ ý▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓/ýõ▓ýõ▓/ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ý▓ ýõ▓ýõ▓ýõ▓ý┤ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ par.
		/// </summary>
		public static bool DecodeDate(string stDate, out string stYear, out string stMonth, out string stDay, string delimiter = "/") {
			stYear = "";
			stMonth = "";
			stDay = "";
			try {
				// Needs at least two delimiters: with none it returns false with every part empty,
				// and with only one it returns false with stYear already filled.
				var p = stDate.IndexOf(delimiter, StringComparison.OrdinalIgnoreCase);
				if (p == -1) return false;
				stYear = stDate.Substring(0, p);
				// Remove(0, p + 1) skips exactly one character after each part, which matches
				// single-character delimiters such as the default "/".
				stDate = stDate.Remove(0, p + 1);
				p = stDate.IndexOf(delimiter, StringComparison.OrdinalIgnoreCase);
				if (p == -1) return false;
				stMonth = stDate.Substring(0, p);
				stDate = stDate.Remove(0, p + 1);
				// The day is everything after the second delimiter, so "1/2/3/4" gives day "3/4".
				stDay = stDate;
			} catch {
				return false;
			}
			return true;
		} // DecodeDate()

		/// <summary>
		/// Each named format reads fixed offsets without checking the separator characters, so
		/// slash and dash variants share offsets: "YYYY/MM/DD" reads 0-3, 5-6 and 8-9, while
		/// "YYYYMMDD" reads 0-3, 4-5 and 6-7. Input that is too short throws and is turned into
		/// false.
		/// </summary>
		public static bool DecodeDate(string stDate, string dateFormat, out string stYear, out string stMonth, out string stDay) {
			stYear = "";
			stMonth = "";
			stDay = "";
			try {
				switch (dateFormat) {
					case "YYYY/MM/DD":
						stYear = stDate.Substring(0, 4);
						stMonth = stDate.Substring(5, 2);
						stDay = stDate.Substring(8, 2);
						break;
					case "YYYY-MM-DD":
						stYear = stDate.Substring(0, 4);
						stMonth = stDate.Substring(5, 2);
						stDay = stDate.Substring(8, 2);
						break;
					case "YY/MM/DD":
						stYear = stDate.Substring(0, 2);
						stMonth = stDate.Substring(3, 2);
						stDay = stDate.Substring(6, 2);
						break;
					case "YY-MM-DD":
						stYear = stDate.Substring(0, 2);
						stMonth = stDate.Substring(3, 2);
						stDay = stDate.Substring(6, 2);
						break;
					case "YYYYMMDD":
						stYear = stDate.Substring(0, 4);
						stMonth = stDate.Substring(4, 2);
						stDay = stDate.Substring(6, 2);
						break;
					case "MM/DD":
						stYear = "";
						stMonth = stDate.Substring(0, 2);
						stDay = stDate.Substring(3, 2);
						break;
					case "MM-DD":
						stYear = "";
						stMonth = stDate.Substring(0, 2);
						stDay = stDate.Substring(3, 2);
						break;
					case "YYMMDD":
						stYear = stDate.Substring(0, 2);
						stMonth = stDate.Substring(2, 2);
						stDay = stDate.Substring(4, 2);
						break;
					// An empty format falls back to splitting on "/" as the delimiter overload
					// does, with the day being all remaining text.
					case "":
						var p = stDate.IndexOf("/", StringComparison.OrdinalIgnoreCase);
						if (p == -1) return false;
						stYear = stDate.Substring(0, p);
						stDate = stDate.Remove(0, p + 1);
						p = stDate.IndexOf("/", StringComparison.OrdinalIgnoreCase);
						if (p == -1) return false;
						stMonth = stDate.Substring(0, p);
						stDate = stDate.Remove(0, p + 1);
						stDay = stDate;
						break;
					default:
						// Any format not listed is rejected with all outputs left empty.
						return false;
				}
			} catch {
				return false;
			}
			return true;
		}

		#region ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓
		/// <summary>
		/// ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓.
		/// </summary>
		public static string GetDayOfWeekName(int iW) {
			string weekName = "";
			// Uses the Sunday-first 1..7 numbering produced by adding 1 to System.DayOfWeek, so
			// case 1 is Sunday and case 7 Saturday; any other value returns "".
			switch (iW) {
				case 1:
					weekName = "يکشنبه";
					break;
				case 2:
					weekName = "دوشنبه";
					break;
				case 3:
					weekName = "سه شنبه";
					break;
				case 4:
					weekName = "چهارشنبه";
					break;
				case 5:
					weekName = "پنجشنبه";
					break;
				case 6:
					weekName = "جمعه";
					break;
				case 7:
					weekName = "شنبه";
					break;
			}
			return weekName;
		} // GetDayOfWeekName()

		/// <summary>
		/// ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓.
		/// </summary>
		public static string GetMonthName(int iM) {
			string monthName = null;
			// Numbers 1..12 map to the Persian month names in calendar order; any other value
			// returns null, unlike GetDayOfWeekName, which returns "".
			switch (iM) {
				case 1:
					monthName = "فروردين";
					break;
				case 2:
					monthName = "ارديبهشت";
					break;
				case 3:
					monthName = "خرداد";
					break;
				case 4:
					monthName = "تير";
					break;
				case 5:
					monthName = "مرداد";
					break;
				case 6:
					monthName = "شهريور";
					break;
				case 7:
					monthName = "مهر";
					break;
				case 8:
					monthName = "آبان";
					break;
				case 9:
					monthName = "آذر";
					break;
				case 10:
					monthName = "دي";
					break;
				case 11:
					monthName = "بهمن";
					break;
				case 12:
					monthName = "اسفند";
					break;
			}
			return monthName;
		} // GetMonthName()
		#endregion

		#region ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ýõ▓ýõ▓ týõ▓ýõ▓ýõ▓ýõ▓ýõ▓ ýõ▓ýõ▓ýõ▓ dýõ▓ýõ▓ýõ▓ýõ▓
		/// <summary>
		/// "1389/01/21", "17:11:01" --> 2010/04/10 17:11:01
		/// </summary>
		public static bool
			ConvertPersianToGregorian(string persianDate, string time, out DateTime dateTime, out string resultMsg) {
			try {
				// Reads fixed positions: year at 0-3, month at 5-6, day at 8-9, then hour at 0-1,
				// minute at 3-4 and second at 6-7 of time; separators are never checked. A parse
				// failure, or a value out of range for PersianCalendar such as month 13, throws
				// and is caught below.
				string year = persianDate.Substring(0, 4);
				var iyear = int.Parse(year);
				string month = persianDate.Substring(5, 2);
				var imonth = int.Parse(month);
				string day = persianDate.Substring(8, 2);
				var iday = int.Parse(day);
				string hour = time.Substring(0, 2);
				var ihour = int.Parse(hour);
				string minute = time.Substring(3, 2);
				var iminute = int.Parse(minute);
				string second = time.Substring(6, 2);
				var isecond = int.Parse(second);
				dateTime = PersianCalendar.ToDateTime(iyear, imonth, iday, ihour, iminute, isecond, 0);
			} catch (Exception e) {
				// The message comes from the innermost exception, and dateTime is set to the
				// default DateTime value (DateTime.MinValue) so the out parameter is always
				// assigned.
				resultMsg = CGeneralDef.GetExceptionMessage(e);

				dateTime = new DateTime();
				return false;
			}
			// An empty message on success lets callers test resultMsg as well as the bool.
			resultMsg = "";
			return true;

		} // ConvertPersianToGregorian()

		/// <summary>
		/// "1389/01/21" --> 2010/04/10 00:00:00
		/// </summary>
		public static bool ConvertPersianToGregorian(string persianDate, out DateTime dateTime, out string resultMsg) {
			try {
				// Uses the same fixed date offsets as the overload that takes a time, but sets the
				// time to midnight.
				string year = persianDate.Substring(0, 4);
				var iyear = int.Parse(year);
				string month = persianDate.Substring(5, 2);
				var imonth = int.Parse(month);
				string day = persianDate.Substring(8, 2);
				var iday = int.Parse(day);

				dateTime = PersianCalendar.ToDateTime(iyear, imonth, iday, 0, 0, 0, 0);
			} catch (Exception e) {
				resultMsg = CGeneralDef.GetExceptionMessage(e);

				dateTime = new DateTime();
				return false;
			}
			resultMsg = "";
			return true;
		}
		#endregion
	}
}
