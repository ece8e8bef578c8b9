/*
 * Saves and loads decoder patterns as an XML file with a fixed name in a Config folder next to the
 * running assembly. CreateSettingFile backs up any existing file under a tick-stamped name, then
 * writes a CallCenter root with one Decoder element per ucDecoder and one Pattern element per row.
 * LoadSettingFile reads that shape back, appending a new ucDecoder per Decoder element to the
 * caller's collection. Both return false on any exception instead of throwing.
 */
using System;
using System.Text;

using System.Xml;
using System.IO;
using System.Collections.ObjectModel;
using System.Reflection;

namespace IxdaTix
{
    class clsFileSetting
    {
        /// <summary>
        /// Returns the executing assembly's directory with a trailing backslash, e.g.
        /// C:\App\bin\Tool.exe gives C:\App\bin\, so callers append Config\ directly.
        /// </summary>
        private static string GetTarget()
        {
            string strCurrentPath = "";
            // Get the current executing assembly, and get the local path name, which is the full path name.
            Assembly executingAssembly = Assembly.GetExecutingAssembly();
            strCurrentPath = Path.GetDirectoryName(executingAssembly.Location);

            // If it is not empty...
            if (strCurrentPath.Length > 0)
            {
                // ...and if it doesn't end with a slash...
                if (!strCurrentPath.EndsWith(@"\"))
                {
                    // ...add one.
                    // Ex:  C:\MyProject  --> C:\MyProject\
                    strCurrentPath += @"\";
                }
            }

            return strCurrentPath;
        }

        public static bool CreateSettingFile(string strTarget, Collection<ucDecoder> arrDecoder)
        {
            try
            {
                string strFileName = GetTarget() + @"Config\NorvivexCallCenterDecoder.xml";

                if (File.Exists(strFileName))
                {
                    // The old file is copied to a name made distinct by DateTime.Now.ToBinary(), a
                    // 64-bit number that changes every tick, then deleted so the writer starts
                    // from nothing.
                    File.Copy(strFileName, GetTarget() + @"Config\NorvivexCallCenterDecoder" + DateTime.Now.ToBinary().ToString() + ".xml");
                    File.Delete(strFileName);
                }

                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;

                using (XmlWriter writer = XmlWriter.Create(@strFileName, settings))
                {
                    writer.WriteStartDocument();
                    writer.WriteStartElement("CallCenter");

                    // The loader treats each child of the root as a Decoder and each child of that
                    // as a Pattern, so this nesting must stay exactly as written.
                    for (int i = 0; i < arrDecoder.Count; i++)
                    {
                        writer.WriteStartElement("Decoder");

                        for (int j = 0; j < arrDecoder[i].m_arrRows.Count; j++)
                        {
                            writer.WriteStartElement("Pattern");
                            writer.WriteElementString("chPatternName", arrDecoder[i].m_arrRows[j].m_strchPatternName);
                            writer.WriteElementString("chPatternKey", arrDecoder[i].m_arrRows[j].m_strchPatternKey);
                            writer.WriteElementString("chPatternFormat", arrDecoder[i].m_arrRows[j].m_strchPatternFormat);
                            writer.WriteElementString("chFilter", arrDecoder[i].m_arrRows[j].m_strchFilter);
                            writer.WriteElementString("chTransfer", arrDecoder[i].m_arrRows[j].m_strchTransfer);
                            writer.WriteElementString("chInternal", arrDecoder[i].m_arrRows[j].m_strchInternal);
                            writer.WriteElementString("chIsNotAnswer", arrDecoder[i].m_arrRows[j].m_strchIsNotAnswer);
                            writer.WriteElementString("chRowSpliter", arrDecoder[i].m_arrRows[j].m_strchRowSpliter);
                            // The id comes from the decoder, not from the row's own field, so
                            // every Pattern in one Decoder carries the same id.
                            writer.WriteElementString("PhysicalLayerId", arrDecoder[i].m_strPhysicalLayerId);
                            writer.WriteEndElement();
                        }

                        writer.WriteEndElement();
                    }

                    writer.WriteEndElement();
                    writer.WriteEndDocument();
                }

                return true;
            }
            catch
            {
                return false;
            }
        }

        public static bool LoadSettingFile(string strTarget, ref Collection<ucDecoder> arrDecoder)
        {
            try
            {
                string strFileName = GetTarget() + @"Config\NorvivexCallCenterDecoder.xml";

                // OpenOrCreate makes an empty file when none exists; loading that empty stream
                // throws, so a first run returns false and leaves the empty file behind.
                using (FileStream fs = new FileStream(strFileName, FileMode.OpenOrCreate))
                {
                    XmlDocument document = new XmlDocument();
                    // A null resolver keeps the load from fetching external DTDs or entities.
                    document.XmlResolver = null;
                    document.Load(fs);

                    // LastChild is the CallCenter element only while the root element is the
                    // document's final node, as the writer produces it.
                    XmlNode root = document.LastChild;     // CallCenter

                    foreach (XmlNode decoderNode in root)        // Decoder
                    {
                        ucDecoder decoder = new ucDecoder("");

                        foreach (XmlNode patternNode in decoderNode)            // Pattern
                        {
                            // Each pattern overwrites the decoder's id, so the decoder ends with
                            // its last pattern's id; the writer gives them all the same value.
                            decoder.m_strPhysicalLayerId = patternNode["PhysicalLayerId"].InnerText.ToString();
                            // A Pattern lacking any of these child elements makes the indexer
                            // return null and the lookup throw, ending the load with false;
                            // decoders added before that stay in arrDecoder.
                            decoder.m_arrRows.Add(new clsRow(patternNode["chPatternName"].InnerText.ToString(),
                                                            patternNode["chPatternKey"].InnerText.ToString(),
                                                            patternNode["chPatternFormat"].InnerText.ToString(),
                                                            patternNode["chFilter"].InnerText.ToString(),
                                                            patternNode["chTransfer"].InnerText.ToString(),
                                                            patternNode["chInternal"].InnerText.ToString(),
                                                            patternNode["chIsNotAnswer"].InnerText.ToString(),
                                                            patternNode["chRowSpliter"].InnerText.ToString(),
                                                            patternNode["PhysicalLayerId"].InnerText.ToString()));
                        }
                        arrDecoder.Add(decoder);
                    }
                    fs.Close();
                }

                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
