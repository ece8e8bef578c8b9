/*
 * Finds servers over UDP. Start binds a local port and begins an asynchronous receive chain. Send
 * sends UTF-8 text on the server port, to one host or to the broadcast address. SendAndWait
 * broadcasts and then blocks until a reply is accepted or the timeout runs out. Each reply reaches
 * OnDataReceived through DataReceived, and an accepted reply sets the event that SendAndWait waits
 * on. Stop releases any waiter and closes the socket, which ends the receive chain.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Generals;

namespace Network
{
    public class CServerFinderClient
    {
        public bool IsStarted = false;
        public string LastErrorMessage = "";
        private UdpClient _senderUdpClient;
        private int _serverPort = 0;
        private readonly AutoResetEvent _waitEvent = new AutoResetEvent(false);

        public event CEventOnDataReceived OnDataReceived = null;

        public bool Start(int clientPort, int serverPort)
        {
            try
            {
                _serverPort = serverPort;
                _senderUdpClient = new UdpClient(clientPort);
                _senderUdpClient.BeginReceive(DataReceived, _senderUdpClient);

                // Turns off SIO_UDP_CONNRESET on Windows. Without this, an ICMP port-unreachable
                // answer to an earlier send makes a later receive throw SocketException, and
                // DataReceived starts no new receive after that exception.
                uint IOC_IN = 0x80000000;
                uint IOC_VENDOR = 0x18000000;
                var SIO_UDP_CONNRESET = IOC_IN | IOC_VENDOR | 12;

                if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                    _senderUdpClient.Client.IOControl((int)SIO_UDP_CONNRESET, new[] { Convert.ToByte(false) }, null);
                IsStarted = true;

                return true;
            }
            catch (Exception ex)
            {
                LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);
                return false;
            }
        }

        /// <summary>
        /// A null or empty host sends to the broadcast address. A host that is not an IP address
        /// string makes Parse throw, and the method returns false.
        /// </summary>
        public bool Send(string sendCommand, string host = null)
        {
            if (!IsStarted) return false;

            try
            {
                var sendBytes = Encoding.UTF8.GetBytes(sendCommand);

                _senderUdpClient.Send(sendBytes, sendBytes.Length,
                    new IPEndPoint(string.IsNullOrEmpty(host) ? IPAddress.Broadcast : IPAddress.Parse(host),
                        _serverPort));
                return true;
            }
            catch
            {
                return false;
            }
        }

        public bool SendAndWait(string sendCommand, int timeout, out bool responseReceived)
        {
            responseReceived = false;
            if (!IsStarted) return false;

            try
            {
                var sendBytes = Encoding.UTF8.GetBytes(sendCommand);

                // The event is reset before sending, so a reply accepted earlier cannot satisfy
                // this wait.
                _waitEvent.Reset();
                _senderUdpClient.Send(sendBytes, sendBytes.Length, new IPEndPoint(IPAddress.Broadcast, _serverPort));
                // The out value tells whether a reply was accepted in time, and a Stop during the
                // wait also wakes it as true. The return value reports only that the send went
                // out.
                responseReceived = _waitEvent.WaitOne(timeout);
                return true;
            }
            catch
            {
                return false;
            }
        }

        public bool Stop()
        {
            try
            {
                _waitEvent.Set();
                _senderUdpClient.Close();
                return true;
            }
            catch (Exception ex)
            {
                LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);

                return false;
            }
        }

        private void DataReceived(IAsyncResult ar)
        {
            try
            {
                var c = (UdpClient) ar.AsyncState;
                var receivedIpEndPoint = new IPEndPoint(IPAddress.Any, 0);
                var receiveBytes = c.EndReceive(ar, ref receivedIpEndPoint);

                var receiveString = Encoding.UTF8.GetString(receiveBytes);


                var isAccepted = false;

                if (OnDataReceived != null)
                {
                    try
                    {
                        OnDataReceived(receivedIpEndPoint, receiveString, out isAccepted);
                    }
                    catch (Exception ex)
                    {
                        LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);
                        isAccepted = false;
                    }
                }

                // Only a reply that the handler marks as accepted wakes SendAndWait; handler
                // errors count as not accepted.
                if (isAccepted)
                    _waitEvent.Set();

                // The next receive starts only after this one is handled. After Close, an
                // ObjectDisposedException ends the chain.
                c.BeginReceive(DataReceived, ar.AsyncState);
            }
            catch (SocketException ex)
            {
                LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);
            }
            catch (ObjectDisposedException ex)
            {
                LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);
            }
        }


        public delegate void CEventOnDataReceived(IPEndPoint ipEndPoint, string message, out bool isAccepted);

        public delegate void CEventOnTimeout();
    }
}
