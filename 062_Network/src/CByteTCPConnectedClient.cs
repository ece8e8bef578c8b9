/*
 * Wraps one accepted TCP socket for the byte server. ReceiveData moves whatever bytes the socket
 * has waiting into this client's own receive buffer. SendData takes one raw packet from this
 * client's reader on the send buffer handed in and writes its bytes unchanged. Close releases the
 * socket, the receive buffer and both readers. Errors in either direction are logged through OnLog
 * and reported as a 0 result.
 */
using System;
using System.Net;
using System.Net.Sockets;
using Generals;

namespace Network
{
    public class CByteTCPConnectedClient
    {
        private readonly Socket _tcpSocket;
        private readonly CGenericWriteBuffer<CBytePacket> _sendDataWriteBuffer;
        private readonly CGenericReadBuffer<CBytePacket> _sendDataReadBuffer;
        public readonly CWriteBuffer ReceiveDataWriteBuffer;
        public CReadBuffer ReceiveDataReadBuffer;
        public string IpAddress;

        public volatile int SendLogLevel = 5;
        public volatile bool SendLog = false;

        public event CTxtLog.OnLogHandler OnLog = null;

        public CByteTCPConnectedClient(Socket tcpSocket, CGenericWriteBuffer<CBytePacket> sendDataWriteBuffer)
        {
            this._tcpSocket = tcpSocket;
            // RemoteEndPoint is cast to IPEndPoint for the connected TCP socket; only the address
            // is kept, not the port.
            IpAddress = ((IPEndPoint) tcpSocket.RemoteEndPoint).Address.ToString();

            this._sendDataWriteBuffer = sendDataWriteBuffer;
            // Reads the send buffer through a reader of its own, which is created here and freed
            // in Close.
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
            // The reader is freed before Done is called on its write buffer, the reverse of the
            // order in which they were set up.
            ReceiveDataWriteBuffer.FreeReader(ReceiveDataReadBuffer);
            ReceiveDataWriteBuffer.Done();
            _sendDataWriteBuffer.FreeReader(_sendDataReadBuffer);
        }

        public int ReceiveData()
        {
            try
            {
                // Reads exactly the count that the socket reports as Available, so the call does
                // not wait for more data. It returns that count rather than the bytes actually
                // read, and 0 when nothing is waiting.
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
                    var packet = new CBytePacket();

                    _sendDataReadBuffer.Pop(ref packet);
                    // A packet aimed at another client is dropped here and the method returns 1. A
                    // nonzero result therefore means a packet was taken off the buffer, not that
                    // bytes were sent.
                    if (packet.Receiver != null)
                    {
                        if (packet.Receiver != this)
                            return 1;
                    }


                    // The whole payload goes to one Send call. A shorter count is logged as a
                    // warning and the rest is not retried.
                    sendBytes = _tcpSocket.Send(packet.Data, packet.Data.Length, SocketFlags.None);
                    if (sendBytes != packet.Data.Length)
                        Log(CLogType.LogType.Warning, "CTCPConnectedClient.SendData",
                            "Available Bytes Differs Send Bytes  Available=" + packet.Data.Length.ToString() +
                            " SendBytes=" + sendBytes.ToString());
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
