// Stand-in for the NorvivexMDC assembly (a native MDC-1200 decoder that PelvoLia's MdcDetectionWrapper calls).
// There is no decoder here: GetMDC refuses, so the wrapper reports its error (result 1). The wrapper reaches it
// only behind the MDC licence, which refuses on this machine.
using System;

namespace NorvivexMDC
{
    public class NorvivexMDCDetection
    {
        public unsafe void GetMDC(sbyte* path, sbyte* mdc)
        {
            throw new NotSupportedException("MDC decoder is not available: " + new string(path));
        }
    }
}
