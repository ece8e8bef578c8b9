/*
 * Flat record of one channel with public get/set properties. Type, mode and data mode are text,
 * while SyncStatus and IncStatus stay integer codes; IncStatus.GetString gives names for the
 * latter.
 */
using System;

namespace Generals.Models
{
    public class JsonChannelModel
    {
        public int ChannelIndex { get; set; }
        public string ChannelName { get; set; }
        public string ChannelType { get; set; }
        public string ChannelMode { get; set; }
        public UInt64 CardJumper { get; set; }
        public bool IsRecording { get; set; }
        public int SyncStatus { get; set; }
        public int IncStatus { get; set; }
        public string DataChannelMode { get; set; }
    }
}
