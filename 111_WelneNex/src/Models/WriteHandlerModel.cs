/*
 * Holds one write handler's settings as plain properties: channel and buffer indexes, a file path
 * with an NAudio raw stream reader, a write mode, byte values, a deleted flag and counters.
 */
using Generals.Models;
using NAudio.Wave;

namespace WelneNex.Models
{
    public class WriteHandlerModel
    {
        public int ChannelIndex { get; set; }
        public int BufferIndex { get; set; }
        public string FilePath { get; set; }
        public WriteMode WriteMode { get; set; }
        public RawSourceWaveStream FileReader { get; set; }
        public byte NullData { get; set; }
        public bool Deleted { get; set; }
        public byte HexData { get; set; }
        public int StopDataWriteCount { get; set; }
        public int RealMapChannelMode { get; set; }
    }
}
