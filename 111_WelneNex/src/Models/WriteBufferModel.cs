/*
 * Holds a byte array alongside a separately stored integer size.
 */
namespace WelneNex.Models
{
    public class WriteBufferModel
    {
        public byte[] Buffer { get; set; }
        public int BufferSize { get; set; }
    }
}
