/*
 * Reads and writes string values by section and key in the INI file named by path, delegating to
 * the Windows kernel32 private-profile functions.
 */
namespace Generals
{
    using System.Runtime.InteropServices;
    using System.Text;

    public class CIniFile
    {
        public string path;

        [DllImport("kernel32")]
        private static extern long WritePrivateProfileString(string section,
            string key, string val, string filePath);

        [DllImport("kernel32")]
        private static extern int GetPrivateProfileString(string section,
                 string key, string def, StringBuilder retVal,
            int size, string filePath);

        /// <summary>
        /// INIFile Constructor.
        /// </summary>
        public CIniFile(string INIPath)
        {
            this.path = INIPath;
        }

        public void IniWriteValue(string Section,string Key, string Value)
        {
            WritePrivateProfileString(Section,Key,Value, this.path);
        }

        public string IniReadValue(string Section, string Key)
        {
            // GetPrivateProfileString copies at most 254 characters plus a terminator into this
            // 255-character buffer, so longer values come back cut short; a missing section or key
            // yields the empty default.
            StringBuilder temp = new StringBuilder(255);
            int i = GetPrivateProfileString(Section, Key, "", temp, 
                                            255, this.path);
            return temp.ToString();
        }
    }
}
