/*
 * Codes for a mapped channel's role, Voice as 1 and Data as 2. GetString returns the name, or an
 * empty string for any other code such as 0.
 */
using System;

namespace Generals.Models
{
    public static class RealMapChannelMode
    {
        public const int Voice = 1;
        public const int Data = 2;
        public static string GetString(int realMapChannelType)
        {
            switch (realMapChannelType)
            {
                case Voice:
                    return "Voice";
                case Data:
                    return "Data";
                default:
                    return String.Empty;
            }
        }
    }
}
