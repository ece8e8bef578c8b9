using System.Runtime.InteropServices;

namespace Generals
{
    /// <summary>
    /// winmm's timer resolution, which the dump, stream and process threads raise.
    /// </summary>
    internal static class WinApi
    {
        [DllImport("winmm.dll", EntryPoint = "timeBeginPeriod")]
        public static extern uint TimeBeginPeriod(uint uMilliseconds);
    }
}
