/*
 * Plain data holder pairing a byte payload with buffer, channel, channel type and mapping mode
 * numbers; it has no behaviour.
 */
namespace Generals.Models
{
    public class BufferModel
    {
        public int BufferNumber { get; set; }
        public int ChannelNumber { get; set; }
        public int VoiceCahnnelType { get; set; }
        public int RealMapChannelMode { get; set; }
        public byte[] Data { get; set; }
    }
}
