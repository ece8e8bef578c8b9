/*
 * Defines the object tree that XmlSerializer maps onto an XML document, with a root of groups,
 * each group holding subjects, and each subject holding function entries, data entries and an
 * index. Attributes on each member say whether it comes from an XML attribute or a child element.
 * Lists marked XmlElement collect repeated same-named elements placed directly in the parent, with
 * no wrapper element. Constructors pre-create some lists and sub-objects, so those are empty
 * rather than null when the XML omits them. No logic runs here; values move only through the
 * serializer and its caller.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace LanriLio
{
    public class CXmlStructure
    {

        /// <summary>
        /// Root of the document. Each Group element directly under the root is appended to
        /// GroupList, in document order.
        /// </summary>
        public class SubjectXmlDoc
        {
            public SubjectXmlDoc()
            {
                GroupList = new List<GroupModel>();
            }
            [XmlElement("Group")]
            public List<GroupModel> GroupList { get; set; }
        }

        public class GroupModel
        {
            public GroupModel()
            {
                SubjectList = new List<SubjectModel>();
                // Code is created here, so it is non-null even when a group has no Code element.
                // Its Value then stays 0.
                Code = new CodeModel();
            }

            [XmlAttribute("name")]
            public string Name;
            [XmlElement("Code")]
            public CodeModel Code;
            [XmlElement("Subject")]
            public List<SubjectModel> SubjectList { get; set; }
        }
        /// <summary>
        /// Value is read from the attribute called "name" and must parse as an integer. Text that
        /// does not parse makes deserialization throw rather than yield a default.
        /// </summary>
        public class CodeModel
        {
            [XmlAttribute("name")]
            public int Value;
        }
        public class SubjectModel
        {
            public SubjectModel()
            {
                ServiceReceiveFunctionsList = new List<FunctionsModel>();
                DataList = new List<DataModel>();
                Index = new CXmlStructure.IndexModel();
            }
            [XmlAttribute("name")]
            public string Name;
            /// <summary>
            /// The XML attribute names must match as written, including "InserIntoSql". Each flag
            /// parses as an XML boolean ("true", "false", "1" or "0") and is false when the
            /// attribute is absent.
            /// </summary>
            [XmlAttribute("InserIntoSql")]
            public bool bInsertIntoSql;
            [XmlAttribute("UpdateInSql")]
            public bool bUpdateSql;
            [XmlAttribute("Splitable")]
            public bool Splitable;
            [XmlAttribute("Series")]
            public bool Series;
            [XmlAttribute("Alarm")]
            public bool Alarm;
            /// <summary>
            /// Unlike GroupModel, a subject's Code is an int taken from the text of a Code child
            /// element, not from an attribute.
            /// </summary>
            [XmlElement("Code")]
            public int Code;
            /// <summary>
            /// Each of the five function lists binds to its own element name. The constructor
            /// creates only the Service_Receive list, so the other four stay null when the subject
            /// has no matching elements.
            /// </summary>
            [XmlElement("Service_Receive")]
            public List<FunctionsModel> ServiceReceiveFunctionsList;
            [XmlElement("Service_Send")]
            public List<FunctionsModel> ServiceSendFunctionsList;
            [XmlElement("Client_Receive_NonQuestion")]
            public List<FunctionsModel> ClientReceiveNonQuestionFunctionsList;
            [XmlElement("Client_Send_NonQuestion")]
            public List<FunctionsModel> ClientSendNonQuestionFunctionsList;
            [XmlElement("Client_Send_Question")]
            public List<FunctionsModel> ClientSendQuestionFunctionsList;
            [XmlElement("Data")]
            public List<DataModel> DataList;
            [XmlElement("Index")]
            public IndexModel Index;
        }
        public class DataModel
        {
            public DataModel()
            {
                ValidDataList = new List<ValidDataModel>();
                ConstValueList = new List<ConstDataModel>();
                ConditionalValidDataList = new List<ConditionalValidDataModel>();
                ConditionalBitFieldList = new List<ConditionalBitFeildModel>();
                SW_LEDList = new List<SW_LEDModel>();
                WDValue = new CXmlStructure.WDValueModel();
            }
            [XmlAttribute("name")]
            public string Name;
            [XmlElement("WDValue")]
            public CXmlStructure.WDValueModel WDValue { get; set; }
            [XmlElement("ValidData")]
            public List<ValidDataModel> ValidDataList;
            [XmlElement("ConditionalValidData")]
            public List<ConditionalValidDataModel> ConditionalValidDataList;
            [XmlElement("DefaultValue")]
            public string DefaultValue { get; set; }
            /// <summary>
            /// BitFieldData holds further DataModel entries, so data can nest to any depth. This
            /// list is not pre-created and is null when no BitFieldData element is present.
            /// </summary>
            [XmlElement("BitFieldData")]
            public List<DataModel> BitFieldList;
            [XmlElement("ConditionalBitFieldData")]
            public List<ConditionalBitFeildModel> ConditionalBitFieldList;
            [XmlElement("ConstValue")]
            public List<ConstDataModel> ConstValueList;
            [XmlElement("SW_LED")]
            public List<SW_LEDModel> SW_LEDList;
            /// <summary>
            /// Read from the "nVariable" attribute. It is false when the attribute is absent.
            /// </summary>
            [XmlAttribute("nVariable")]
            public bool IsVariable { get; set; }
            [XmlElement("DataType")]
            public DataTypeModel DataType;
            /// <summary>
            /// DataTypeSize has no XML attribute, so XmlSerializer maps it by default to a child
            /// element named DataTypeSize.
            /// </summary>
            public int DataTypeSize { get; set; }
        }
        public class WDValueModel
        {
            [XmlAttribute("name")]
            public string Value;
        }
        //------------------------------------------------------ SW_LED
        public class SW_LEDModel
        {
            [XmlAttribute("name")]
            public string Name;
            /// <summary>
            /// An unnamed XmlElement uses the member name, so the text comes from a child element
            /// called Value.
            /// </summary>
            [XmlElement]
            public string Value;
        }
        public class ValidDataModel
        {
            [XmlAttribute("name")]
            public string Name;
            [XmlElement]
            public string Value;
        }
        public class ConstDataModel
        {
            [XmlAttribute("name")]
            public string Name;
            /// <summary>
            /// These three fields have no XML attributes, so they map to child elements named
            /// Const, Index and Value. When an element is absent, that field keeps its initial -1.
            /// </summary>
            public int Const = -1;
            public int Index = -1;
            public int Value = -1;
        }
        //------------------------------------------------------ BitField
        public class ConditionalValidDataModel
        {
            public ConditionalValidDataModel()
            {
                ValidDataList = new List<ValidDataModel>();
            }
            [XmlAttribute("name")]
            public string Name;
            [XmlElement]
            public string Value;
            [XmlElement("ValidData")]
            public List<ValidDataModel> ValidDataList;
        }
        /// <summary>
        /// Groups BitFieldData entries under one named condition. The class name's spelling does
        /// not affect the XML, because the element name is set by the member that holds this type.
        /// </summary>
        public class ConditionalBitFeildModel
        {
            public ConditionalBitFeildModel()
            {
                DataList = new List<DataModel>();
            }
            [XmlAttribute("name")]
            public string Name;
            [XmlElement("BitFieldData")]
            public List<DataModel> DataList;
        }
        public class DataTypeModel
        {
            public DataTypeModel()
            {
                BMBitList = new List<BMBitModel>();
            }
            [XmlAttribute("name")]
            public string Name;
            /// <summary>
            /// Collects each bmBit child element in order. The list is empty when there are none.
            /// </summary>
            [XmlElement("bmBit")]
            public List<BMBitModel> BMBitList;

        }
        public class BMBitModel
        {
            [XmlAttribute("name")]
            public string Name;
        }

        public class WDTimerModel
        {
            [XmlAttribute("name")]
            public string Name;
        }
        public class FunctionsModel
        {
            public FunctionsModel()
            {
                // WDTimer is created in advance, so it is never null after construction even
                // without a WDTimer element. Its Name then stays null.
                WDTimer = new WDTimerModel();
            }
            [XmlAttribute("name")]
            public string Name;
            /// <summary>
            /// These routing flags are independent booleans, each false when its attribute is
            /// absent. Several can be true at once.
            /// </summary>
            [XmlAttribute("Bridge_to_Client_byService")]
            public bool BridgeToClientByService;
            [XmlAttribute("Answer_from_ConfigFile_byService")]
            public bool AnswerFromConfigFileByService;
            [XmlAttribute("Bridge_to_Card_byService")]
            public bool BridgeToCardByService;
            [XmlAttribute("to_ConfigFile_byService")]
            public bool ToConfigFileByService;
            [XmlAttribute("to_LogFile_byService")]
            public bool ToLogFileByService;
            [XmlAttribute("SpecificFunction")]
            public bool RunSpecificFunctionByService;
            [XmlAttribute("to_RecordStruct_byService")]
            public bool ToRecordStructByService;
            [XmlAttribute("Mirror_to_Client")]
            public bool MirrorToClient;
            [XmlAttribute("Mirror_to_Card")]
            public bool MirrorToCard;
            [XmlElement("WDTimer")]
            public WDTimerModel WDTimer;
        }

        /// <summary>
        /// IndexModel carries only the "name" attribute. SubjectModel creates one in advance, so
        /// Index is non-null even without an Index element.
        /// </summary>
        public class IndexModel
        {
            [XmlAttribute("name")]
            public string Name;
        }
    }
}
