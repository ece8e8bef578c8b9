/*
 * Pairs a CyUSB endpoint with two integer tags; ToString shows the endpoint number from the
 * address's low four bits and IN when bit 7 is set.
 */
using CyUSB;

namespace WelneNex.Models
{
    public class UsbEndpointModel
    {
        public CyUSBEndPoint UsbEndpoint { get; set; }
        public int EndpointType { get; set; }
        public int EndpointIndex { get; set; }

        public override string ToString()
        {
            if (UsbEndpoint == null) return "";
            return "Endpoint " + (UsbEndpoint.Address & 0xF) + (UsbEndpoint.Address >> 7 == 1 ? " IN" : " OUT");
        }
    }
}
