/*
 * Offers a shared static instance that stores the packet write buffer passed to Init.
 */
using Generals;

namespace Network
{
    public class CEventSender
    {
        public static CEventSender MainSender = new CEventSender();
        private CGenericWriteBuffer<CPacket> _myWriteBuffer;

        public void Init(CGenericWriteBuffer<CPacket> writeBuffer)
        {
            _myWriteBuffer = writeBuffer;
        }

        public void SendCardsResponse(string cardsInfo)
        {
        }
    }
}
