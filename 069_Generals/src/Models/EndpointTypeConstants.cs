/*
 * Endpoint direction codes, with In as 1 and Out as 2, each a distinct single bit.
 */
namespace Generals.Models
{
    public class EndpointTypeConstants
    {
        public const int In = 0x1;
        public const int Out = 0x2;
    }
}
