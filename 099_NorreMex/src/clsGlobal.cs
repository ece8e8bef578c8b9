/*
 * Holds one connection string in a static field shared across the process.
 */
namespace NorreMex
{
    public class clsGlobal
    {
        public static string g_strConnectionString;
    }
}
