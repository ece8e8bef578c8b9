/*
 * Output file format codes, with Bin as 0 and Wav as 1.
 */
namespace Generals.Models
{
    public class SaveFileType
    {
        public const int Bin = 0;
        public const int Wav = 1;
    }
}
