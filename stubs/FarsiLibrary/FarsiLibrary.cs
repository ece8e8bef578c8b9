// Stand-in for FarsiLibrary (FarsiLibrary.Win.Controls, FarsiLibrary.Win.Enums, FarsiLibrary.Utils):
// only the members the parts call. Dates are held as DateTime and shown/read as Persian
// "yyyy/MM/dd" text through System.Globalization.PersianCalendar.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace FarsiLibrary.Win.Enums
{
    public enum ThemeTypes { Office2000, WindowsXP, Office2003 }
}

namespace FarsiLibrary.Win.Controls
{
    using FarsiLibrary.Utils;

    /// <summary>Persian date box: Text is "yyyy/MM/dd" in the Persian calendar, "" when empty.</summary>
    public class FADatePicker : TextBox
    {
        public event EventHandler SelectedDateTimeChanged;

        public bool IsNull
        {
            get { return PersianDate.TryParse(Text) == null; }
            set { if (value) Text = ""; else if (IsNull) SelectedDateTime = DateTime.Now; }
        }

        public DateTime SelectedDateTime
        {
            get { return PersianDate.TryParse(Text) ?? DateTime.MinValue; }
            set { Text = PersianDate.ToText(value); }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (!IsNull && SelectedDateTimeChanged != null) SelectedDateTimeChanged(this, e);
        }
    }

    /// <summary>Month view: holds a selected date and the calendar/culture it is shown in.</summary>
    public class FAMonthView : FADatePicker
    {
        private readonly PersianCalendar persianCalendar = new PersianCalendar();
        public PersianCalendar PersianCalendar { get { return persianCalendar; } }
        public CultureInfo PersianCulture { get { return new CultureInfo("fa-IR"); } }
        public Calendar DefaultCalendar { get; set; }
        public CultureInfo DefaultCulture { get; set; }
    }

    /// <summary>Grid column whose cells hold Persian "yyyy/MM/dd" dates.</summary>
    public class DataGridViewFADateTimePickerColumn : DataGridViewTextBoxColumn
    {
        public FarsiLibrary.Win.Enums.ThemeTypes Theme { get; set; }
        public DateTime SelectedDateTime { get; set; }
        public StringAlignment HorizontalAlignment { get; set; }
        public StringAlignment VerticalAlignment { get; set; }
    }
}

namespace FarsiLibrary.Utils
{
    public class PersianDate
    {
        private static readonly PersianCalendar pc = new PersianCalendar();

        public static string ToText(DateTime d)
        {
            if (d < pc.MinSupportedDateTime) return "";
            return pc.GetYear(d).ToString("0000") + "/" + pc.GetMonth(d).ToString("00") + "/" + pc.GetDayOfMonth(d).ToString("00");
        }

        /// <summary>Reads "yyyy/M/d" Persian text; null when it is no date.</summary>
        public static DateTime? TryParse(string s)
        {
            string[] p = (s ?? "").Split('/');
            int y, m, d;
            if (p.Length != 3 || !int.TryParse(p[0], out y) || !int.TryParse(p[1], out m) || !int.TryParse(p[2], out d)) return null;
            try { return pc.ToDateTime(y, m, d, 0, 0, 0, 0); }
            catch (ArgumentOutOfRangeException) { return null; }
        }

        public class PersianWeekDayNames
        {
            public static readonly PersianWeekDayNames Default = new PersianWeekDayNames();
            private static readonly string[] names = { "شنبه", "یکشنبه", "دوشنبه", "سه شنبه", "چهارشنبه", "پنجشنبه", "جمعه" };
            public string this[int i] { get { return names[i]; } }
        }
    }

    public static class toFarsi
    {
        /// <summary>Writes the digits 0-9 of s as Persian digits.</summary>
        public static string Convert(string s)
        {
            char[] c = s.ToCharArray();
            for (int i = 0; i < c.Length; i++) if (c[i] >= '0' && c[i] <= '9') c[i] = (char)('\u06F0' + c[i] - '0');
            return new string(c);
        }
    }
}
