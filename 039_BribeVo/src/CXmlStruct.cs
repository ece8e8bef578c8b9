/*
 * Maps an XML document with a configuration root, a configSections element and a connectionStrings
 * list of add entries onto nested classes, and reads or writes it with XmlSerializer. Read
 * replaces the caller's object only when the file exists, while Write replaces any existing file.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;

namespace BribeVo
{
    public class CXmlStruct
    {
        [XmlRootAttribute("configuration")]
        public class XmlConfigurationStruct
        {
            [XmlElement("configSections")]
            public string Sections;
            [XmlElement("connectionStrings")]
            public XmlConnectionStringStruct ConnectionString;
            public XmlConfigurationStruct()
            {
                ConnectionString = new XmlConnectionStringStruct();
            }
        }

        public class XmlConnectionStringStruct
        {
            [XmlElement("add")]
            public List<XmlAddStruct> ListAdd = null;
            public XmlConnectionStringStruct()
            {
                ListAdd = new List<XmlAddStruct>();
            }
        }

        public class XmlAddStruct
        {
            [XmlAttribute("name")]
            public string Name = null;
            [XmlAttribute("connectionString")]
            public string ConncetionString = null;
            [XmlAttribute("providerName")]
            public string ProviderName = null;
        }


        /// <summary>
        /// A missing file returns false and leaves config as it was; deserialization errors are not
        /// caught here and reach the caller.
        /// </summary>
        public static bool Read(string strFileName, ref XmlConfigurationStruct config)
        {
            if (File.Exists(strFileName))
            {
                using (StreamReader sr = new StreamReader(strFileName))
                {
                    XmlSerializer xs = new XmlSerializer(typeof(XmlConfigurationStruct));
                    config = (XmlConfigurationStruct)xs.Deserialize(sr);
                    sr.Close();
                }
                return true;
            }
            return false;
        }

        public static bool Write(string strFileName, XmlConfigurationStruct config)
        {
            // A delete failure is outside the try, so it throws instead of returning false.
            if (File.Exists(strFileName))
            {
                File.Delete(strFileName);
            }
            try
            {
                using (StreamWriter sw = new StreamWriter(strFileName))
                {
                    XmlSerializer xs = new XmlSerializer(typeof(XmlConfigurationStruct));
                    xs.Serialize(sw, config);
                    sw.Close();
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
