// The serial-port setting codes the call-centre link stores: the same order as the settings screen's
// lists (010_RalmeTro ucSerialPort) and as clsReadFromSerialPort.SetSetting reads them.
namespace PELRAVELSerialPort
{
    public class clsSerialPortPhysicalLayer
    {
        public enum eHandshaking { None, RequestToSend, RequestToSendXOnXOff, XOnXOff }
        public enum eParity { Even, Mark, None, Odd, Space }
        public enum eStopBits { None, One, OnePointFive, Two }
    }

    public class clsSerialPort
    {
        public enum eOnOff { Off, On }
    }
}
