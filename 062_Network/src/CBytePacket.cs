/*
 * Carries raw bytes to send and an optional Receiver to filter by.
 */
namespace Network
{
    public class CBytePacket
    {
        public byte[] Data { get; set; }
        public object Receiver { get; set; } = null;
        public CBytePacket()
        {
        }
    }
}
