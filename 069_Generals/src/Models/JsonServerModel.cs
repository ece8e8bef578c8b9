/*
 * Top of the record tree: a server's name and IP with its devices. DeviceList stays null until
 * assigned.
 */
using System.Collections.Generic;

namespace Generals.Models
{
    public class JsonServerModel
    {
        public string ServerName { get; set; }
        public string Ip { get; set; }
        public List<JsonDeviceModel> DeviceList { get; set; }
    }
}
