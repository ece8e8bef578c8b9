using System.Configuration;

namespace Telsa3ReadExistedDB.My
{
    /// <summary>
    /// The project's settings; it declares none, so only the shared instance is needed.
    /// </summary>
    internal sealed class MySettings : ApplicationSettingsBase
    {
        public static MySettings Default { get; } = (MySettings)Synchronized(new MySettings());
    }
}
