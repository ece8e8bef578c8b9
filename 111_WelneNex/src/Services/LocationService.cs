using System.IO;
using System.Reflection;

namespace WelneNex.Services
{
    /// <summary>
    /// Finds the directory of the running assembly. CodeBase is a URI, so its path comes escaped.
    /// </summary>
    public static class LocationService
    {
        public static string GetAssemblyPath()
        {
            var info = Path.GetDirectoryName(System.Uri.UnescapeDataString(new System.Uri(Assembly.GetExecutingAssembly().CodeBase).AbsolutePath));
            if (info == null) return string.Empty;
            // All escaped characters are turned back into their original form.
            return info;
        }
    }
}
