/*
 * Flat record of one buffer channel with only public get/set properties. Unlike BuffChannelModel,
 * it keeps the channel mode and voice type as strings, and it has HasMessage and HasMspData flags
 * where BuffChannelModel has one Information code.
 */
using System;

namespace Generals.Models
{
    public class JsonBufferModel
    {
        public int BufferIndex { get; set; }
        public String RealMapChannelMode { get; set; }
        public int RealMapChannelId { get; set; }
        public String VoiceChannelType { get; set; }
        public String DataChannelModeType { get; set; }
        public UInt64 CardJumper { get; set; }
        public bool IsRecording { get; set; }
        public bool HasMessage { get; set; }
        public bool HasMspData { get; set; }
    }
}
