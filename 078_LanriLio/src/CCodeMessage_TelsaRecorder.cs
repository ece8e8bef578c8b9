namespace LanriLio
{
    /// <summary>
    /// Subject codes of the TelsaRecorder group of Xml\THW64Message.xml that the recorder's clients
    /// send, and the values of the Hook subject's Status.
    /// </summary>
    public class CCodeMessage_TelsaRecorder
    {
        public enum CodeMsg { GetCardStructure = 1, GetControl = 31, SetControl = 31, SetPlay = 42, SetIVR_SendDTMF = 59 }

        public enum HOOKControlCode { OffHook = 105, OnHook = 106, HookFlash = 107 }
    }
}
