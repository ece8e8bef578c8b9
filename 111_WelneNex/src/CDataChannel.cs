/*
 * Holds one data channel's index, card jumper, buffer index and recording flag, and prints itself
 * by channel index.
 */
namespace WelneNex
{
    public class CDataChannel
    {
        public int ChannelIndex { get; set; }
        public int CardJumper { get; set; }
        public int BufferIndex { get; set; }
        public bool IsRecording { get; set; }
        public override string ToString()
        {
            return "DataChannel - " + ChannelIndex.ToString();
        }
    }
}
