/*
 * Owns a packet write buffer: Start calls Init on it with 100000 and Stop calls Done. Packets go
 * in through PushData, and GetSenderBuffer hands out the buffer itself.
 */
using Generals;

namespace Network
{
    public class CDataSender
    {
        private readonly CGenericWriteBuffer<CPacket> _sendDataWriteBuffer = new CGenericWriteBuffer<CPacket>();

        public int Start()
        {
            _sendDataWriteBuffer.Init(100000);
            return 0;
        }

        public void Stop()
        {
            _sendDataWriteBuffer.Done();
        }

        public CGenericWriteBuffer<CPacket> GetSenderBuffer()
        {
            return _sendDataWriteBuffer;
        }

        public void PushData(CPacket packet)
        {
            _sendDataWriteBuffer.Push(packet);
        }
    }
}
