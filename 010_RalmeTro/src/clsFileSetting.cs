/*
 * Saves and restores the physical-layer settings, serial ports and TCP connections taken from
 * ucSerialPort and ucTcp controls, as JalvoVex.xml in a Config folder beside the running assembly.
 * CreateSettingFile moves any existing file aside under a time-stamped name and writes one element
 * per control under a PhysicalLayer root. LoadSettingFile reads those elements back and merges
 * them into the caller's lists. Attribute names and value encodings must match on both sides,
 * since each written value is parsed back by name, and both methods report failure as false
 * instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Reflection;
using System.IO;

namespace RalmeTro
{
    class clsFileSetting
    {
        /// <summary>
        /// Returns the folder holding the executing assembly with a trailing backslash, so a
        /// relative path such as Config\JalvoVex.xml can be appended; an empty folder stays empty.
        /// </summary>
        private static string GetTarget()
        {
            string strModuleLocation = "";
            Assembly m_assembly = Assembly.GetExecutingAssembly();
            strModuleLocation = Path.GetDirectoryName(m_assembly.Location);
            if (strModuleLocation.Length > 0)
            {
                if (!strModuleLocation.EndsWith("\\"))
                {
                    strModuleLocation += "\\";
                }
            }
            return strModuleLocation;
        }
        /// <summary>
        /// Each control becomes one element whose attributes come from its getters: IsActive, Dtr
        /// and Rts as 1 or 0, and handshake, parity and stop bit as list indexes, the form
        /// LoadSettingFile and the ucSerialPort constructor expect. Any exception, such as a
        /// missing Config folder, ends in false.
        /// </summary>
        public static bool CreateSettingFile(string strTarget, List<ucSerialPort> arrSerialPort, List<ucTcp> arrTcp)
        {
            try
            {

                string strPath = GetTarget() + "Config\\JalvoVex.xml";
                if (File.Exists(strPath))
                {
                    // The old file is copied under a name built from DateTime.Now.ToBinary, so
                    // each save keeps the earlier settings as a separate file; the delete then
                    // lets the new file be created fresh.
                    File.Copy(strPath, GetTarget() + "Config\\JalvoVex" + DateTime.Now.ToBinary().ToString() + ".xml");
                    File.Delete(strPath);
                }

                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                XmlWriter writer = XmlWriter.Create(strPath, settings);
                writer.WriteStartDocument();
                writer.WriteStartElement("PhysicalLayer");

                for (int i = 0; i < arrSerialPort.Count; i++)
                {
                    writer.WriteStartElement("SerialPort");
                    writer.WriteAttributeString("ComputerName", arrSerialPort[i].GetComputerName());
                    writer.WriteAttributeString("Id", arrSerialPort[i].m_strRecordId);
                    writer.WriteAttributeString("IsActive", arrSerialPort[i].GetIsActive().ToString());
                    writer.WriteAttributeString("PortName", arrSerialPort[i].GetPortName());
                    writer.WriteAttributeString("BaudRate", arrSerialPort[i].GetBaudRate().ToString());
                    // The attribute is named DateBit, and LoadSettingFile reads that same name;
                    // renaming only one side breaks loading.
                    writer.WriteAttributeString("DateBit", arrSerialPort[i].GetDataBit().ToString());
                    writer.WriteAttributeString("StopBit", arrSerialPort[i].GetStopBit().ToString());
                    writer.WriteAttributeString("HandShake", arrSerialPort[i].GetHandShake().ToString());
                    writer.WriteAttributeString("Parity", arrSerialPort[i].GetParity().ToString());
                    writer.WriteAttributeString("Dtr", arrSerialPort[i].GetDtr().ToString());
                    writer.WriteAttributeString("Rts", arrSerialPort[i].GetRts().ToString());
                    writer.WriteAttributeString("Sequence", arrSerialPort[i].m_iSequence.ToString());
                    writer.WriteEndElement();
                }

                for (int i = 0; i < arrTcp.Count; i++)
                {
                    writer.WriteStartElement("Tcp");
                    writer.WriteAttributeString("ComputerName", arrTcp[i].GetComputerName());
                    writer.WriteAttributeString("Id", arrTcp[i].m_strRecordId);
                    writer.WriteAttributeString("IsActive", arrTcp[i].GetIsActive().ToString());
                    writer.WriteAttributeString("ServerIP", arrTcp[i].GetServerIP());
                    writer.WriteAttributeString("Port", arrTcp[i].GetPort().ToString());
                    writer.WriteAttributeString("Password", arrTcp[i].GetPassword());
                    writer.WriteAttributeString("Sequence", arrTcp[i].m_iSequence.ToString());
                    writer.WriteEndElement();
                }

                writer.WriteEndElement();
                writer.WriteEndDocument();
                writer.Flush();
                writer.Close();

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// For every Tcp element and then every SerialPort element a new control is built; a list
        /// entry with the same Sequence and record Id is removed first and the new one appended, so
        /// matched entries move to the end while unmatched ones stay. A missing attribute or
        /// unparsable number throws and returns false, leaving the lists with whatever was merged
        /// before the error.
        /// </summary>
        public static bool LoadSettingFile(string strTarget, ref List<ucSerialPort> arrSerialPort, ref List<ucTcp> arrTcp)
        {
            try
            {

                string strSettingFilePath = GetTarget() + "Config\\JalvoVex.xml";
                XmlDocument m_xmlDoc = new XmlDocument();
                m_xmlDoc.Load(strSettingFilePath);


                XmlNodeList nodeList;
                int iCounter;
                //load all tcp
                nodeList = m_xmlDoc.SelectNodes("//PhysicalLayer//Tcp");
                iCounter = 0;
                foreach (XmlNode node in nodeList)
                {
                    string strComputerName = node.Attributes["ComputerName"].Value;
                    // IsActive holds 1 or 0 as written by CreateSettingFile; Convert.ToBoolean
                    // below turns any nonzero value into true.
                    int iIsActive = int.Parse(node.Attributes["IsActive"].Value);
                    string strRecordId = node.Attributes["Id"].Value;
                    string strIP = node.Attributes["ServerIP"].Value;
                    string strPort = node.Attributes["Port"].Value;
                    string strPassword = node.Attributes["Password"].Value;
                    int iSequence = int.Parse(node.Attributes["Sequence"].Value);
                    ucTcp findTcp = arrTcp.FirstOrDefault(d => d.m_iSequence == iSequence && d.m_strRecordId == strRecordId);
                    if (findTcp != null)
                    {
                        arrTcp.Remove(findTcp);
                    }
                    arrTcp.Add(new ucTcp(strComputerName,Convert.ToBoolean(iIsActive) ,iSequence, strRecordId, strIP, strPort, strPassword));
                    iCounter++;
                }

                //load all serial port
                nodeList = m_xmlDoc.SelectNodes("//PhysicalLayer//SerialPort");
                iCounter = 0;
                foreach (XmlNode node in nodeList)
                {
                    string strComputerName = node.Attributes["ComputerName"].Value;
                    int iIsActive= int.Parse(node.Attributes["IsActive"].Value);
                    string strRecordId = node.Attributes["Id"].Value; 
                    string strPortName = node.Attributes["PortName"].Value;
                    string strBaundRate = node.Attributes["BaudRate"].Value;
                    string strDateBit = node.Attributes["DateBit"].Value;
                    string strStopBit = node.Attributes["StopBit"].Value;
                    string strHandShake = node.Attributes["HandShake"].Value;
                    string strParity = node.Attributes["Parity"].Value;
                    string strDtr = node.Attributes["Dtr"].Value;
                    string strRts = node.Attributes["Rts"].Value;
                    int iSequence = int.Parse(node.Attributes["Sequence"].Value);
                    ucSerialPort findSerialPort = arrSerialPort.FirstOrDefault(d => d.m_iSequence == iSequence && d.m_strRecordId == strRecordId);
                    if (findSerialPort != null)
                    {
                        arrSerialPort.Remove(findSerialPort);
                    }
                    // Numeric attributes go back through Convert.ToInt32; handshake, parity and
                    // stop bit become list indexes in the control, and Rts or Dtr count as checked
                    // only when equal to 1. This constructor takes the record id before the
                    // sequence, unlike the ucTcp one.
                    arrSerialPort.Add(new ucSerialPort(strComputerName,Convert.ToBoolean(iIsActive),strRecordId ,iSequence,strPortName, Convert.ToInt32(strBaundRate),Convert.ToInt32(strDateBit),Convert.ToInt32(strHandShake),Convert.ToInt32(strParity),Convert.ToInt32(strStopBit),Convert.ToInt32(strRts),Convert.ToInt32(strDtr)));
                    iCounter++;
                }
                return true;
             }
            catch (Exception )
            {

                return false;

            }
            
        }
    }
}
