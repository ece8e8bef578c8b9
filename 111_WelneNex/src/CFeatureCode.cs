using Microsoft.Win32;

namespace WelneNex
{
    /// <summary>
    /// A feature code dialled on a channel, *code*password#: it is taken only when its password is
    /// the one written to the registry by FeatureCodePass.
    /// </summary>
    public class CFeatureCode
    {
        private const string c_strKey = "Software\\Cygnus";
        public string m_strCode = "";

        public static void WritePasswordToRegistry(string strPassword)
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(c_strKey))
                key.SetValue("FeatureCodePass", strPassword);
        }

        public static string ReadPasswordFromRegistry()
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(c_strKey))
                return key?.GetValue("FeatureCodePass") as string;
        }

        public bool DecodeFeatureCodeNumber(string strNumber)
        {
            string[] parts = strNumber.Trim('*', '#').Split('*');
            if (parts.Length != 2 || parts[0].Length == 0) return false;
            m_strCode = parts[0];
            return parts[1] == ReadPasswordFromRegistry();
        }

        public void Process(ulong iCardJumper, int iIndex)
        {
            CMainControl.AddReportLog("FeatureCode " + m_strCode + " on card " + LanriLio.CGeneral.ConvertToHex(iCardJumper) + " channel " + iIndex, 1);
        }
    }
}
