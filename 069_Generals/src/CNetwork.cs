/*
 * Resolves a host name to IP addresses; any exception makes it return false with the list left
 * null.
 */
using System.Net;

namespace Generals
{
    public class CNetwork
    {
        public static bool GetIpAddressByDns(string hostName, ref IPAddress[] addresslist) {
            addresslist = null;
            try {
                addresslist = Dns.GetHostAddresses(hostName);
            } catch {
                return false;
            }
            return true;
        } // GetIpAddressByDns()
    }
}
