using System;
using System.Diagnostics;
using System.IO;
using System.Xml;

namespace AltaNixXml
{
    /// <summary>
    /// Writes AltaNix.xml, the list of the files in the current folder (the update set) with
    /// their version, size and time, which the updater stages beside the files in tmp\.
    /// </summary>
    public static class CFileCreator
    {
        public const string c_FileName = "AltaNix.xml";

        public static bool Main()
        {
            try
            {
                string strDir = Directory.GetCurrentDirectory();
                XmlDocument doc = new XmlDocument();
                XmlElement root = doc.CreateElement("AltaNix");
                root.SetAttribute("Created", DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"));
                doc.AppendChild(root);

                foreach (string strFile in Directory.GetFiles(strDir, "*", SearchOption.AllDirectories))
                {
                    string strName = strFile.Substring(strDir.Length).TrimStart('\\', '/');
                    if (strName == c_FileName) continue;

                    FileInfo info = new FileInfo(strFile);
                    XmlElement file = doc.CreateElement("File");
                    file.SetAttribute("Name", strName);
                    file.SetAttribute("Version", FileVersionInfo.GetVersionInfo(strFile).FileVersion ?? "");
                    file.SetAttribute("Size", info.Length.ToString());
                    file.SetAttribute("Modified", info.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss"));
                    root.AppendChild(file);
                }

                doc.Save(Path.Combine(strDir, c_FileName));
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
