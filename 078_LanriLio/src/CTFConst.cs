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

        public enum eCommand { WRITE_BUFFER = 1, DATA_CHANNEL, WRITE_VOICE_CHANNEL, IVR_PLAY_MODE }

        public enum emIvrHookDataValue { off = 0, on = 1 }

        public static class CDataNameOfSubject { }
    }
}
