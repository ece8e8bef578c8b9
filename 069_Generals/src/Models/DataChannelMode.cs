/*
 * Lists the data channel mode codes 1 to 4. GetString does not use them: it returns "FwInf" when
 * the flag is true and an empty string otherwise.
 */
using System;

namespace Generals.Models
{
    public static class DataChannelMode
    {
        public const Int32 DtmfFsk = 1;
        public const Int32 DcData = 2;
        public const Int32 PRIData = 3;
        public const Int32 FwInf = 4;

        public static string GetString(bool bHasMessage)
        {
            if (bHasMessage)
                return "FwInf";

            else return "";
        }
    }
}
