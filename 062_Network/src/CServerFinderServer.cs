/*
 * Answers UDP discovery requests. StartListen binds the port on all local addresses and starts an
 * asynchronous receive chain. Each datagram is decoded as UTF-8 and passed to OnRequestReceived.
 * Any non-empty reply text is sent back to the endpoint the request came from. StopListen closes
 * the socket, which ends the chain.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Generals;

namespace Network
{
    public class CServerFinderServer
    {
        public bool IsStarted = false;
        public string LastErrorMessage = "";
        private UdpClient _receiverUdpClient;

        public event CEventOnRequestReceived OnRequestReceived = null;

        public bool StartListen(int listenPort)
        {
            try
            {
                _receiverUdpClient = new UdpClient(new IPEndPoint(IPAddress.Any, listenPort));
                _receiverUdpClient.BeginReceive(DataReceived, _receiverUdpClient);

                // With SIO_UDP_CONNRESET off on Windows, a reply to a requester that has gone away
                // does not turn the next receive into a SocketException.
                uint IOC_IN = 0x80000000;
                uint IOC_VENDOR = 0x18000000;
                var SIO_UDP_CONNRESET = IOC_IN | IOC_VENDOR | 12;

                if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                    _receiverUdpClient.Client.IOControl((int)SIO_UDP_CONNRESET, new[] { Convert.ToByte(false) }, null);
                IsStarted = true;
                return true;
            }
            catch (Exception ex)
            {
                LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);
                return false;
            }
        }

        public bool StopListen()
        {
            try
            {
                _receiverUdpClient.Close();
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
                // Errors from receiving, from the handler or from the reply are caught here, so
                // the chain still re-arms below.
                try
                {
                    var remoteEndPoint = new IPEndPoint(IPAddress.Any, 0);
                    var receiveBytes = c.EndReceive(ar, ref remoteEndPoint);

                    var receiveString = Encoding.UTF8.GetString(receiveBytes);

                    var replyText = "";

                    if (OnRequestReceived != null)
                        OnRequestReceived(remoteEndPoint, receiveString, ref replyText);

                    if (!string.IsNullOrEmpty(replyText))
                    {
                        var sendBytes = Encoding.UTF8.GetBytes(replyText);
                        c.Send(sendBytes, sendBytes.Length, remoteEndPoint);
                    }
                }
                catch (Exception ex)
                {
                    LastErrorMessage = CGeneralDef.GetExceptionMessage(ex);
                }

                // After StopListen, the inner block catches the ObjectDisposedException from
                // EndReceive. This call then throws again, and the outer catch takes it, which
                // ends the chain.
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


        public delegate void CEventOnRequestReceived(IPEndPoint ipEndPoint, string message, ref string replyText);
    }
}
