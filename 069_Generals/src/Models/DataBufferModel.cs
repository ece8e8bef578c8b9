/*
 * Wraps a byte array that starts as a new zeroed 128-byte array for each instance and can be
 * replaced through the setter.
 */
namespace Generals.Models
{
    public class DataBufferModel
    {
        public byte[] Data { get; set ; } = new byte[128];
    }
}
