/*
 * Pairs an endpoint's name with its index.
 */
namespace Generals.Models
{
    public class JsonEndpointModel
    {
        public string EndpointName { get; set; }
        public int EndpointIndex { get; set; }
    }
}
