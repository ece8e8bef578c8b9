/*
 * Names the card types by integer code and turns a code back into the name of its constant.
 * GetString switches over every constant and returns the identifier text; for example, 10 gives
 * "ET". Any other code, including 0, 2, negatives and values above 32, returns an empty string.
 * Callers can therefore test for an empty result to spot an unlisted code without handling null.
 */
namespace Generals.Models
{
    public static class CardId
    {
        /// <summary>
        /// Codes are 1 and 3 to 32; no constant uses 2.
        /// </summary>
        public const int ISDN32Card = 1;
        public const int ES1_x = 3;
        public const int AF1_x = 4;
        public const int SF3_x = 5;
        public const int ED1_x = 6;
        public const int ED2_x = 7;
        public const int ED3_x = 8;
        public const int SD1_x = 9;
        public const int ET = 10;
        public const int VASbLg1_x = 11;
        public const int ETA2_x = 12;
        public const int ETCC2_x = 13;
        public const int VASaLg1_x = 14;
        public const int VASaFxo1_x = 15;
        public const int VASaLg1D2_x = 16;
        public const int VASbLg1D2_x = 17;
        public const int VASaLg1D2_x_K = 18;
        public const int VASbLg1D2_x_K = 19;
        public const int VASaLgFxoDC2 = 20;
        public const int ED5_x = 21;
        public const int VASdLg = 22;
        public const int VASaLgFxo = 23;
        public const int VASaLg5 = 24;
        public const int VASbLgGroupCard2 = 25;
        public const int VASbLgGroupCard3 = 26;
        public const int VASaLg6 = 27;
        public const int VASaLg9 = 28;
        public const int ETGroupCard2 = 29;
        public const int VASe = 30;
        public const int IsdnUsbridge = 31;
        public const int TmpIsdn = 32;
        /// <summary>
        /// Each case returns the exact identifier of its constant, so a new constant needs a
        /// matching case here or its code reads as empty. C# switch labels must be distinct, so two
        /// constants with the same value would not compile here.
        /// </summary>
        public static string GetString(int cardIdType)
        {
            switch (cardIdType)
            {
                case ISDN32Card:
                    return "ISDN32Card";
                case ES1_x:
                    return "ES1_x";
                case AF1_x:
                    return "AF1_x";
                case SF3_x:
                    return "SF3_x";
                case ED1_x:
                    return "ED1_x";
                case ED2_x:
                    return "ED2_x";
                case ED3_x:
                    return "ED3_x";
                case SD1_x:
                    return "SD1_x";
                case ET:
                    return "ET";
                case VASbLg1_x:
                    return "VASbLg1_x";
                case ETA2_x:
                    return "ETA2_x";
                case ETCC2_x:
                    return "ETCC2_x";
                case VASaLg1_x:
                    return "VASaLg1_x";
                case VASaFxo1_x:
                    return "VASaFxo1_x";
                case VASaLg1D2_x:
                    return "VASaLg1D2_x";
                case VASbLg1D2_x:
                    return "VASbLg1D2_x";
                case VASaLg1D2_x_K:
                    return "VASaLg1D2_x_K";
                case VASbLg1D2_x_K:
                    return "VASbLg1D2_x_K";
                case VASaLgFxoDC2:
                    return "VASaLgFxoDC2";
                case ED5_x:
                    return "ED5_x";
                case VASdLg:
                    return "VASdLg";
                case VASaLgFxo:
                    return "VASaLgFxo";
                case VASaLg5:
                    return "VASaLg5";
                case VASbLgGroupCard2:
                    return "VASbLgGroupCard2";
                case VASbLgGroupCard3:
                    return "VASbLgGroupCard3";
                case VASaLg6:
                    return "VASaLg6";
                case VASaLg9:
                    return "VASaLg9";
                case ETGroupCard2:
                    return "ETGroupCard2";
                case VASe:
                    return "VASe";
                case IsdnUsbridge:
                    return "IsdnUsbridge";
                case TmpIsdn:
                    return "TmpIsdn";
                // Returns an empty string rather than null, so the result can be concatenated or
                // printed directly. GetString(2) lands here.
                default:
                    return string.Empty;
            }
        }
    }
}
