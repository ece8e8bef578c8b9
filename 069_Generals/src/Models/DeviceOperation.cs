/*
 * Integer codes 1 through 9, one per named operation kind; being const fields, their values are
 * copied into any code that uses them.
 */
namespace Generals.Models
{
    public class DeviceOperation
    {
        public const int Device = 1;
        public const int Rd = 2;
        public const int Buffer = 3;
        public const int VoiceChannel = 4;
        public const int DataChannel = 5;
        public const int DC = 6;
        public const int RdCtrl = 7;
        public const int WrCtrl = 8;
        public const int Wr = 9;
    }
}
