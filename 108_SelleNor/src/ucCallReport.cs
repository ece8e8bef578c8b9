namespace SelleNor
{
    /// <summary>
    /// The call-report screen these queries were written for is not in the repository; its enums,
    /// which type every report method, are: the kind of call, the date level and the grouping by card
    /// or channel.
    /// </summary>
    public class ucCallReport
    {
        public enum eCallType { eAll, eIn, eOut, eMissed, eExtToExt, eManual, eVoice, eDisconnect, eIn_Miss, eOut_Miss }

        public enum eDateType { eYear, eMonth, eDay }

        public enum eCardChannel { eCard, eChannel }
    }
}
