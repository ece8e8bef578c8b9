namespace LanriLio
{
    /// <summary>
    /// Constants shared by the THW64 service and its clients. The group codes and command codes
    /// are group and subject codes of Xml\THW64Message.xml; the Telsa and Norvivex recorder are
    /// one card, so both names give one group.
    /// </summary>
    public class CTFConst
    {
        public const int m_GroupCode_TelsaRecorder = 2;
        public const int m_GroupCode_NorvivexRecorder = m_GroupCode_TelsaRecorder;

        public enum LOG_TYPE : byte { LOG_SERVICE = 1 }

        public enum eCommand { WRITE_BUFFER = 43, DATA_CHANNEL = 44, WRITE_VOICE_CHANNEL = 42, IVR_PLAY_MODE = 45 }

        public enum emIvrHookDataValue { off = CCodeMessage_TelsaRecorder.HOOKControlCode.OnHook, on = CCodeMessage_TelsaRecorder.HOOKControlCode.OffHook }

        public static class CDataNameOfSubject
        {
            /// <summary>The call type and colour data of subject CallWindow, as the call popup shows them.</summary>
            public static class CCallWindow
            {
                public enum CCallType { None, IncomingCall, OutgoingCall, Missed, MissOutgoingCall, MissedByErp, Rejected, Manual, Record }

                public enum CCallColor { None, Red, Green, Blue, Yellow }

                public static class CColor
                {
                    public static System.Drawing.Color GetColor(int iColor)
                    {
                        return iColor > 0 && iColor <= (int)CCallColor.Yellow ? System.Drawing.Color.FromName(((CCallColor)iColor).ToString()) : System.Drawing.SystemColors.Control;
                    }
                }
            }
        }
    }
}
