namespace Generals.Models
{
    /// <summary>
    /// Voice broadcast sound track.
    /// </summary>
    public static class VoiceChannel
    {
        /// <summary>
        /// Mono.
        /// </summary>
        public const int Mono = 1;
        /// <summary>
        /// Stereo the left.
        /// </summary>
        public const int StereoLeft = 2;
        /// <summary>
        /// Stereo the right.
        /// </summary>
        public const int StereoRight = 3;
        /// <summary>
        /// Stereo.
        /// </summary>
        public const int Stereo = 4;


        // 0x01:Mono sound channel 
        // 0x02:stereo channel the left sound
        // 0x03:stereo channel the right sound    
        // 0x04:Stereo sound channel
        public static string GetString(int readVoiceChannelType)
        {
            // Maps the channel codes 1 to 4 to display names.
            switch (readVoiceChannelType)
            {
                case VoiceChannel.Mono:
                    return "Mono";
                case VoiceChannel.StereoLeft:
                    return "StereoLeft";
                case VoiceChannel.StereoRight:
                    return "StereoRight";
                case VoiceChannel.Stereo:
                    return "Stereo";
                // Any other code, including 0, gives an empty string rather than a label, so
                // callers showing it get a blank field.
                default:
                    return string.Empty;
            }
        }
    }
}
