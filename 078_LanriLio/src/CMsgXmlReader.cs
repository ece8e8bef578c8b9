/*
 * Loads a message definition from an XML file into a CXmlStructure.SubjectXmlDoc and then
 * post-processes every data entry in place. Read deserializes the file and walks its groups,
 * subjects and data items. For each item it splits dash-separated const names into numbers,
 * replaces default and WD names with their valid-data values, and assigns a byte size from the
 * data type name. The outcome comes back both as the bool result and as a message in strLog.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Serialization;

namespace LanriLio
{
    public class CMsgXmlReader
    {
        /// <summary>
        /// The XML root element must have the same name as strFileName, so a file other than the
        /// default needs a matching root tag. Groubs is overwritten only when the file exists; if
        /// the file is missing, the caller's object is left as it was.
        /// </summary>
        public static bool Read(ref string strLog, ref CXmlStructure.SubjectXmlDoc Groubs, string strFileName = "THW64Message")
        {
            string strFolder;
            string strFileGroubName;
            // The file is looked up in an Xml subfolder of the path from CGeneral.GetTarget(),
            // joined without an added separator; with the default name this ends in
            // Xml\THW64Message.xml.
            strFolder = CGeneral.GetTarget() + "Xml\\";

            strFileGroubName = strFolder + strFileName + ".xml";
            if (File.Exists(strFileGroubName))
            {
                // Deserialization sits outside the try block below, so an exception it raises
                // reaches the caller rather than becoming a false return with a log message.
                using (StreamReader fileStreamReader = new StreamReader(strFileGroubName))
                {
                    XmlSerializer worksheetSerializer = new XmlSerializer(typeof(CXmlStructure.SubjectXmlDoc), new XmlRootAttribute { ElementName = strFileName });
                    Groubs = (CXmlStructure.SubjectXmlDoc)worksheetSerializer.Deserialize(fileStreamReader);
                }

                // Any exception in these loops ends the whole walk, and items already processed
                // keep their changes.
                try
                {
                    foreach (CXmlStructure.GroupModel group in Groubs.GroupList)
                    {
                        foreach (CXmlStructure.SubjectModel subject in group.SubjectList)
                        {
                            foreach (CXmlStructure.DataModel data in subject.DataList)
                            {
                                #region Build const values in data
                                if (data.ConstValueList.Count > 0)
                                {
                                    foreach (CXmlStructure.ConstDataModel constData in data.ConstValueList)
                                    {
                                        // A name like "3-0-7" becomes Const 3, Index 0 and Value
                                        // 7. Names with more or fewer than three dash parts are
                                        // left unparsed, and a part that is not an integer throws
                                        // and is reported by the catch below.
                                        string[] strParts = constData.Name.Split('-');
                                        if (strParts.Length == 3)
                                        {
                                            constData.Const = Convert.ToInt32(strParts[0]);
                                            constData.Index = Convert.ToInt32(strParts[1]);
                                            constData.Value = Convert.ToInt32(strParts[2]);
                                        }
                                    }
                                }
                                #endregion


                                #region Build Valid Data
                                if (data.ValidDataList.Count > 0)
                                {
                                    // In the file, DefaultValue holds the Name of a valid-data
                                    // entry, and it is replaced by that entry's Value. For
                                    // example, a default of "On" with an entry whose Name is "On"
                                    // and Value is "1" becomes "1". If no entry matches, the
                                    // original text stays.
                                    if (data.DefaultValue != null && data.DefaultValue != "")
                                    {
                                        // Default value based on name
                                        CXmlStructure.ValidDataModel FoundDefaultValue = data.ValidDataList.FirstOrDefault(d => d.Name == data.DefaultValue);
                                        if (FoundDefaultValue != null)
                                        {
                                            data.DefaultValue = FoundDefaultValue.Value;
                                        }

                                    }

                                    // WDValue.Value goes through the same name-to-value mapping as
                                    // DefaultValue.
                                    if (data.WDValue.Value != null && data.WDValue.Value != "")
                                    {
                                        CXmlStructure.ValidDataModel FoundWDValue = data.ValidDataList.FirstOrDefault(d => d.Name == data.WDValue.Value);
                                        if (FoundWDValue != null)
                                        {
                                            data.WDValue.Value = FoundWDValue.Value;
                                        }
                                    }
                                }
                                #endregion


                                #region Read Data Type size
                                // A missing DataType ends the read with false, even though earlier
                                // items were already converted and Groubs already holds the
                                // deserialized document.
                                if (data.DataType == null)
                                {
                                    strLog = "Error in Read xml file : in subject '" + subject.Name + "', in data '" + data.Name + "', there is not any definded type as DataType.";
                                    return false;
                                }

                                // Names are compared in upper case, so "int16" and "Int16" both
                                // give 2 bytes. A name outside these lists leaves DataTypeSize at
                                // whatever value it already held.
                                if (data.DataType.Name.ToUpper() == "CHAR" || data.DataType.Name.ToUpper() == "BYTE" || data.DataType.Name.ToUpper() == "SBYTE" ||
                                    data.DataType.Name.ToUpper() == "BITFIELD_8" || data.DataType.Name.ToUpper() == "HEXBYTE")     // 1 byte size
                                {
                                    data.DataTypeSize = 1;
                                }
                                else if (data.DataType.Name.ToUpper() == "INT16" || data.DataType.Name.ToUpper() == "UINT16" || data.DataType.Name.ToUpper() == "HEXBYTE2")        // 2 byte size
                                {
                                    data.DataTypeSize = 2;
                                }
                                else if (data.DataType.Name.ToUpper() == "HEXBYTE3")        // 3 byte size
                                {
                                    data.DataTypeSize = 3;
                                }
                                else if (data.DataType.Name.ToUpper() == "INT32" || data.DataType.Name.ToUpper() == "UINT32" || data.DataType.Name.ToUpper() == "HEXBYTE4")        // 4 byte size
                                {
                                    data.DataTypeSize = 4;
                                }
                                else if (data.DataType.Name.ToUpper() == "HEXBYTE5")        // 5 byte size
                                {
                                    data.DataTypeSize = 5;
                                }
                                else if (data.DataType.Name.ToUpper() == "HEXBYTE6")        // 6 byte size
                                {
                                    data.DataTypeSize = 6;
                                }
                                else if (data.DataType.Name.ToUpper() == "HEXBYTE7")        // 7 byte size
                                {
                                    data.DataTypeSize = 7;
                                }
                                else if (data.DataType.Name.ToUpper() == "INT64" || data.DataType.Name.ToUpper() == "UINT64" || data.DataType.Name.ToUpper() == "HEXBYTE8")        // 8 byte size
                                {
                                    data.DataTypeSize = 8;
                                }
                                #endregion
                            }
                        }
                    }

                    // Success is reported only after every data item in every group has passed all
                    // three steps.
                    strLog = "Read xml file successfully";
                    return true;
                }
                catch (Exception ex)
                {
                    strLog = "Error in Read xml file : " + ex.Message;
                    return false;
                }
            }
            else
            {
                strLog = "The Xml File is not Exist : " + strFileGroubName;
                return false;
            }
        }
    }

}
