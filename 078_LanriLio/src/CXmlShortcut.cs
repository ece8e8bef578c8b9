using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;

namespace LanriLio
{
    /// <summary>
    /// Groups of packet shortcuts kept in Xml\Shortcut.xml under the target folder, read and
    /// written whole as CMsgXmlReader reads the message file.
    /// </summary>
    public class CXmlShortcut
    {
        public enum EType { On_Off, Simple, SImple = Simple }

        [XmlRoot("Shortcut")]
        public class ShortcutXmlDoc
        {
            [XmlElement("Group")]
            public List<GroupModel> GroupList { get; set; } = new List<GroupModel>();
        }

        public class GroupModel
        {
            [XmlAttribute("name")]
            public string Name = "";
            [XmlAttribute("image")]
            public string Image = "";
            [XmlAttribute("order")]
            public int Order;
            [XmlElement("Shortcut")]
            public List<ShortcutModel> ShortcutList = new List<ShortcutModel>();
        }

        public class ShortcutModel
        {
            [XmlAttribute("id")]
            public int Id;
            [XmlAttribute("name")]
            public string Name = "";
            [XmlAttribute("image")]
            public string Image = "";
            [XmlAttribute("type")]
            public EType type;
            [XmlElement("Simple")]
            public List<PacketModel> SimplePacketList = new List<PacketModel>();
            [XmlElement("On")]
            public List<PacketModel> OnPacketList = new List<PacketModel>();
            [XmlElement("Off")]
            public List<PacketModel> OffPacketList = new List<PacketModel>();
        }

        public class PacketModel
        {
            [XmlText]
            public string Packet = "";
        }

        private static string FileName()
        {
            return CGeneral.GetTarget() + "Xml\\Shortcut.xml";
        }

        public static bool Read(ref string strLog, ref ShortcutXmlDoc doc)
        {
            try
            {
                using (StreamReader reader = new StreamReader(FileName()))
                {
                    doc = (ShortcutXmlDoc)new XmlSerializer(typeof(ShortcutXmlDoc)).Deserialize(reader);
                }
                strLog = "Read xml file successfully";
                return true;
            }
            catch (System.Exception ex)
            {
                strLog = "Error in Read xml file : " + ex.Message;
                return false;
            }
        }

        public static bool Write(ref string strLog, ShortcutXmlDoc doc)
        {
            try
            {
                Directory.CreateDirectory(CGeneral.GetTarget() + "Xml");
                using (StreamWriter writer = new StreamWriter(FileName()))
                {
                    new XmlSerializer(typeof(ShortcutXmlDoc)).Serialize(writer, doc);
                }
                strLog = "Write xml file successfully";
                return true;
            }
            catch (System.Exception ex)
            {
                strLog = "Error in Write xml file : " + ex.Message;
                return false;
            }
        }
    }
}
