/*
 * Records one inc status change with its time, counter and pattern, and names the status codes.
 * ToString formats the time as yyyy/MM/dd HH:mm:ss and looks up the status text through
 * IncStatus.GetString. GetString returns "UnKnown" for any code other than 0, 1 or 2, including
 * -1.
 */
using System;
using System.Text;

namespace Generals.Models
{
    public class IncModel
    {
        public int IncStatus { get; set; }
        public DateTime IncDateTime { get; set; }
        public int IncCounter { get; set; }
        public int IncPattern { get; set; }

        public override String ToString()
        {
            // HH is the 24-hour clock. The '/' in the format is the culture's date separator, so
            // the output varies with the current culture.
            return this.IncDateTime.ToString("yyyy/MM/dd HH:mm:ss") + "   " + Generals.Models.IncStatus.GetString(this.IncStatus) + " Counter: " + IncCounter + " Pattern: " + IncPattern.ToString();
        }
    }

    public class IncStatus
    {
        public const int Unknown = -1;
        public const int Locked = 0;
        public const int LockedWithUnLockedHistory = 1;
        public const int UnLocked = 2;

        public static String GetString(int incStatus)
        {
            switch (incStatus)
            {
                case Locked:
                    return "Inc Locked";
                case LockedWithUnLockedHistory:
                    return "Inc Locked With UnLocked History";
                case UnLocked:
                    return "Inc UnUnLocked";
                default:
                    return "UnKnown";
            }
        }
    }
}
