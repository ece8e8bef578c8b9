/*
 * Pairs a channel number with a card jumper. ToString shows only the number; for example, 5 gives
 * "VoiceChannel - 5".
 */
using System;

namespace Generals.Models
{
    public class ChannelModel
    {
        public int ChannelNumber { get; set; }
        public UInt64 CardJumper { get; set; }

        public override string ToString()
        {
            return "VoiceChannel - " + this.ChannelNumber;
        }
    }
}
