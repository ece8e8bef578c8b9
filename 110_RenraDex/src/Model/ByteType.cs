/*
 * Selects whether voice bytes are plotted raw or A-law-decoded to linear.
 */
namespace RenraDex.Model
{
    public enum ByteType
    {
        Raw = 1,
        Linear = 2
    }
}
