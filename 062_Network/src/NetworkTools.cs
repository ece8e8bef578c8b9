/*
 * Static helpers that find the local machine's IPv4 address and check whether text is an IP
 * address.
 */
using System;
using System.Net;
using System.Net.Sockets;

namespace Network
{
    public class NetworkTools
    {
        /// <summary>
        /// Returns the first IPv4 address in the local host's DNS entry and throws when there is
        /// none.
        /// </summary>
        public static string GetLocalIpAddress()
        {
            IPHostEntry host;
            host = Dns.GetHostEntry(Dns.GetHostName());
            foreach (IPAddress ip in host.AddressList)
            {
                if (ip.AddressFamily == AddressFamily.InterNetwork)
                {
                    return ip.ToString();
                }
            }
            throw new Exception("Local IP Address Not Found!");
        }

        /// <summary>
        /// True for any text IPAddress.TryParse accepts, IPv4 or IPv6.
        /// </summary>
        public static bool IsValidIp(string ipAddress)
        {
            IPAddress address;
            return IPAddress.TryParse(ipAddress, out address);
        }
    }
}
