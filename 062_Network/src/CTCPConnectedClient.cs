/*
 * Wraps one accepted TCP socket for the text server. ReceiveData copies whatever bytes the socket
 * has waiting into this client's own receive buffer, which CServerDataReceiver reads from.
 * SendData takes one packet from this client's reader on the send buffer handed in. It skips the
 * packet if it targets another client or is a log packet this client does not want, and otherwise
 * writes it as the UTF-8 line that EncodePacket builds. Close releases the socket, the receive
 * buffer and both readers.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Generals;

namespace Network
{
    public class CTCPConnectedClient
    {
        private readonly Socket _tcpSocket;
        private readonly CGenericWriteBuffer<CPacket> _sendDataWriteBuffer;
        private readonly CGenericReadBuffer<CPacket> _sendDataReadBuffer;
        public readonly CWriteBuffer ReceiveDataWriteBuffer;
        public CReadBuffer ReceiveDataReadBuffer;
        public string IpAddress;

        /// <summary>
        /// Highest packet Level still sent while SendLog is on; volatile so that SendData sees
        /// changes made on another thread.
        /// </summary>
        public volatile int SendLogLevel = 5;
        /// <summary>
        /// Log packets go to this client only while this is true.
        /// </summary>
        public volatile bool SendLog = false;

        public event CTxtLog.OnLogHandler OnLog = null;

        public CTCPConnectedClient(Socket tcpSocket, CGenericWriteBuffer<CPacket> sendDataWriteBuffer)
        {
            this._tcpSocket = tcpSocket;
            // Only the remote address is kept, not the port.
            IpAddress = ((IPEndPoint) tcpSocket.RemoteEndPoint).Address.ToString();

            this._sendDataWriteBuffer = sendDataWriteBuffer;
            _sendDataReadBuffer = this._sendDataWriteBuffer.CreateReader();
            _sendDataReadBuffer.Init(true);

            ReceiveDataWriteBuffer = new CWriteBuffer();
            ReceiveDataWriteBuffer.Init(100000);
            ReceiveDataReadBuffer = ReceiveDataWriteBuffer.CreateReader();
            ReceiveDataReadBuffer.Init();
        }

        public void Close()
        {
            if (_tcpSocket.Connected)
                _tcpSocket.Disconnect(false);
            _tcpSocket.Close();
            // The receive reader is freed before Done is called on its buffer, the reverse of the
            // order in which they were set up.
            ReceiveDataWriteBuffer.FreeReader(ReceiveDataReadBuffer);
            ReceiveDataWriteBuffer.Done();
            _sendDataWriteBuffer.FreeReader(_sendDataReadBuffer);
        }

        public int ReceiveData()
        {
            try
            {
                // Reads exactly the reported Available count and returns that count, not the bytes
                // read. It returns 0 when nothing is waiting or on an error.
                var receiveAvailableDataSize = _tcpSocket.Available;

                if (receiveAvailableDataSize > 0)
                {
                    var receiveBytes = new byte[receiveAvailableDataSize];
                    var count = _tcpSocket.Receive(receiveBytes);
                    if (count != receiveAvailableDataSize)
                    {
                        Log(CLogType.LogType.Warning, "CTCPConnectedClient.ReceiveData",
                            "ReceiveBytes Differs ReceiveAvailableDataSize : ReceiveBytes=" + count.ToString() +
                            " ReceiveAvailableDataSize=" + receiveAvailableDataSize.ToString());
                    }
                    if (count != 0)
                    {
                        ReceiveDataWriteBuffer.Push(receiveBytes, count);
                    }
                }

                return receiveAvailableDataSize;
            }
            catch (Exception exception)
            {
                Log(CLogType.LogType.Error, "CTCPConnectedClient.ReceiveData",
                    CGeneralDef.GetExceptionMessage(exception));

                return 0;
            }
        }

        public int SendData()
        {
            try
            {
                var sendBytes = 0;
                var availableData = _sendDataReadBuffer.Count();

                if (availableData > 0)
                {
                    var packet = new CPacket();

                    _sendDataReadBuffer.Pop(ref packet);
                    // A packet with a Receiver set goes out only through that client; every other
                    // client drops it and returns 1.
                    if (packet.Receiver != null)
                    {
                        if (packet.Receiver != this)
                            return 1;
                    }

                    // Log filter example: with SendLogLevel 5, a packet of Level 5 is sent and one
                    // of Level 6 is dropped. Every log packet is dropped while SendLog is false.
                    if (packet.PacketType == CPacket.CPacketType.Log)
                    {
                        if (!SendLog) return 1;
                        if (SendLogLevel < packet.Level)
                            return 1;
                    }

                    var temp = CNetworkProtocol.EncodePacket(packet);
                    var buf = Encoding.UTF8.GetBytes(temp);

                    // One Send call; a shorter count is logged as a warning and the rest is not
                    // sent again.
                    sendBytes = _tcpSocket.Send(buf, buf.Length, SocketFlags.None);
                    if (sendBytes != buf.Length)
                        Log(CLogType.LogType.Warning, "CTCPConnectedClient.SendData",
                            "Available Bytes Differs Send Bytes  Available=" + buf.Length.ToString() + " SendBytes=" +
                            sendBytes.ToString());
                }

                return sendBytes;
            }
            catch (Exception exception)
            {
                Log(CLogType.LogType.Error, "CTCPConnectedClient.SendData",
                    CGeneralDef.GetExceptionMessage(exception));
                return 0;
            }
        }

        private void Log(CLogType.LogType logtype, string sender, string msg)
        {
            OnLog?.Invoke(logtype, sender, msg);
        }
    }
}
