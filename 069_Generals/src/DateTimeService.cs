/*
 * Formats the current local time as year, month, day, hour, minute and second joined by dashes.
 */
using System;

namespace Generals
{
    public static class DateTimeService
    {
        public static string GetFullDashedDateTime()
        {
            return DateTime.Now.ToString("yyyy-MM-dd-HH-mm-ss");
        }
    }
}
