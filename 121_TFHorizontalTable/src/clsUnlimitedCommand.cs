using System;
using System.Collections.Generic;
using System.Linq;
using ZennoLin;
using DraleDor;

namespace TFHorizontalTable
{
    /// <summary>
    /// Copmmands may be organized in levels (Bands).
    /// Commonly in one Band are aggregated in CommandList, processed in sequence, and stop at the first unexpired
    /// commands or at the last commands of the band
    /// </summary>
    public class clsUnlimitedCommand
    {
        /// <summary>
        /// Structure of data for a command when is decoded
        /// </summary>
        public class clsDecodedUnlimitedCommandString
        {
            // Command
            public eCommandType m_eCommand = 0;
            /// <summary>
            /// m_strId1 get from Command is "R": relative or Id of column
            /// </summary>
            public string m_strId1 = "";
            /// <summary>
            /// m_strId1Name is the text for the m_strId1, fixed text for R or the column name
            /// </summary>
            public string m_strId1Name = "";
            /// <summary>
            /// m_strId2 get from Command is "R": relative or Id of column
            /// </summary>
            public string m_strId2 = "";
            /// <summary>
            /// m_strId2Name is the text for the m_strId2, fixed text for R or the column name
            /// </summary>
            public string m_strId2Name = "";
            
            public clsDecodedUnlimitedCommandString(eCommandType eCommand, bool bId1IsRelative, string strId1, string strId1Text,
                                                    bool bId2IsRelative, string strId2, string strId2Text)
            {
                m_eCommand = eCommand;
                // A relative entry ignores the given id and text and stores the placeholder "R"
                // with the fixed name "Relative", which decoding later swaps for caller values.
                if (bId1IsRelative)
                {
                    m_strId1 = "R";
                    m_strId1Name = "Relative";
                }
                else
                {
                    m_strId1 = strId1;
                    m_strId1Name = strId1Text;
                }

                if (bId2IsRelative)
                {
                    m_strId2 = "R";
                    m_strId2Name = "Relative";
                }
                else
                {
                    m_strId2 = strId2;
                    m_strId2Name = strId2Text;
                }
            }
            /// <summary>
            /// Stores the values as given; used by decoding after placeholders have been resolved.
            /// </summary>
            public clsDecodedUnlimitedCommandString(eCommandType eCommand, string strId1, string strId1Text, string strId2, string strId2Text)
            {
                m_eCommand = eCommand;
                m_strId1 = strId1;
                m_strId1Name = strId1Text;
                m_strId2 = strId2;
                m_strId2Name = strId2Text;
            }
        }
        /// <summary>
        /// Encode a command as a single string
        /// </summary>
        public static string CodeUnlimitedCommand(List<clsDecodedUnlimitedCommandString> arrCommands)
        {
            // An empty list encodes to an empty string.
            string ret = "";

            for (int iCommand = 0; iCommand < arrCommands.Count; iCommand++)
            {
                // Commands are joined by "|" and fields by "&", five fields per command in a fixed
                // order: command, id1, name1, id2, name2. Example: one command gives
                // "COMMAND_DATA_AS_VALID&12&Name&&".
                if (ret.Length > 0)
                    ret += "|";
                // The enum is written by name, not number; DecodeCommand reads it back with
                // Enum.TryParse, which also accepts the name, so renaming an enum member breaks
                // commands already stored as text.
                ret += arrCommands[iCommand].m_eCommand + "&";
                ret += arrCommands[iCommand].m_strId1 + "&";
                ret += arrCommands[iCommand].m_strId1Name + "&";
                ret += arrCommands[iCommand].m_strId2 + "&";
                ret += arrCommands[iCommand].m_strId2Name;
            }
            return ret;
        }

        /// <summary>
        /// decoding a command stored in one single string 
        /// </summary>
        public static List<clsDecodedUnlimitedCommandString> DecodeUnlimitedCommand(string strCodedUnlimitedCommand, string strRelativeId1 = "", string strRelativeData1 = "", string strRelativeId2 = "", string strRelativeData2 ="")
        {
            List<clsDecodedUnlimitedCommandString> arrDecodedCmdStr = new List<clsDecodedUnlimitedCommandString>();
            // An empty input gives one empty element, which DecodeCommand rejects, so the result
            // is an empty list rather than one blank command.
            string[] arrCommands = strCodedUnlimitedCommand.Split('|');

            for (int i=0; i < arrCommands.Count(); i++)
            {
                clsDecodedUnlimitedCommandString cmdElement = DecodeCommand(arrCommands[i], strRelativeId1, strRelativeData1, strRelativeId2, strRelativeData2 );
                if (cmdElement != null)
                {
                    arrDecodedCmdStr.Add(cmdElement);
                }
            }
            return arrDecodedCmdStr;
        }

        /// <summary>
        /// Returns null when the text does not split into exactly five fields.
        /// </summary>
        public static clsDecodedUnlimitedCommandString DecodeCommand(string strCommandText, string strRelativeId1 ="", string strRelativeData1 ="", string strRelativeId2 ="", string strRelativeData2 = "")
        {
            string[] arrCommandElements = strCommandText.Split('&');
            // A command with any other number of fields is dropped (null), which happens whenever
            // an id or name itself contains "&"; no escaping is done, so "&" and "|" must never
            // appear in ids or names.
            if (arrCommandElements.Count() == 5)
            {
                // decoding command
                eCommandType eCommand = 0;
                // If the first field is not a known name or number, TryParse leaves the command as
                // 0 and the command is still returned rather than rejected.
                Enum.TryParse(arrCommandElements[0], out eCommand);

                // decoding relative id1
                string strId1 = (arrCommandElements[1] == "R" && strRelativeId1.Length > 0) ? strRelativeId1 : arrCommandElements[1];
                // The placeholder name is replaced only when the caller gives non-empty relative
                // data; with empty arguments "R" and the stored name (for example "Relative") are
                // kept as they are.
                string strData1 = (arrCommandElements[1] == "R" && strRelativeData1.Length > 0) ? strRelativeData1 : arrCommandElements[2];

                // decoding relative id2
                string strId2 = (arrCommandElements[3] == "R" && strRelativeId2.Length > 0) ? strRelativeId2 : arrCommandElements[3];
                string strData2 = (arrCommandElements[3] == "R" && strRelativeData2.Length > 0) ? strRelativeData2 : arrCommandElements[4];

                // create return structure
                 return new clsDecodedUnlimitedCommandString(eCommand, strId1, strData1, strId2, strData2);
            }
            return null;
        }
        /// <summary>
        /// Create a valid data command, normally this is set in a relationcolumn
        /// </summary>
        public static string CreateValidDataUnlimitedCommand(string strRelationId, string strRelationData)
        {
            List<clsDecodedUnlimitedCommandString> arrdecoCommands = new List<clsDecodedUnlimitedCommandString>();

            // Only the first id is used; the second stays empty, so the encoded text ends with
            // "&&".
            arrdecoCommands.Add( new clsDecodedUnlimitedCommandString(eCommandType.COMMAND_DATA_AS_VALID, false, strRelationId, strRelationData, false, "", "") );
            string strCodedCommand = CodeUnlimitedCommand(arrdecoCommands);
            return strCodedCommand;
        }
        /// <summary>
        /// Create a command to set a certain property for the associated cell
        /// </summary>
        public static string CreateWithPropertyUnlimitedCommand(string strPropertyId, string strPropertyData)
        {
            List<clsDecodedUnlimitedCommandString> arrdecoCommands = new List<clsDecodedUnlimitedCommandString>();

            arrdecoCommands.Add(new clsDecodedUnlimitedCommandString(eCommandType.COMMAND_DATA_SHOW_WITH_PROPERTY, false, strPropertyId, strPropertyData, false, "", ""));
            string strCodedCommand = CodeUnlimitedCommand(arrdecoCommands);
            return strCodedCommand;
        }
        /// <summary>
        /// Create  for the relation identify by the two values passed as arguments an instruction to 
        /// show a certain width table with all belongings
        /// </summary>
        public static string CreateDetailOfRelationUnlimitedCommand(string strRelationId, string strRelationData)
        {
            List<clsDecodedUnlimitedCommandString> arrdecoCommands = new List<clsDecodedUnlimitedCommandString>();

            // The first id is the relative placeholder, to be filled at decode time; the relation
            // pair goes into the second id.
            arrdecoCommands.Add(new clsDecodedUnlimitedCommandString(eCommandType.COMMAND_DATA_AS_RELATION_ROWS, true, "", "", false, strRelationId, strRelationData));
            string strCodedCommand = CodeUnlimitedCommand(arrdecoCommands);
            return strCodedCommand;
        }
        /// <summary>
        /// Create a command
        /// </summary>
        public static string CreateInRelationAsMasterUnlimitedCommand(string strRelationId, string strRelationData)
        {
            List<clsDecodedUnlimitedCommandString> arrdecoCommands = new List<clsDecodedUnlimitedCommandString>();

            arrdecoCommands.Add(new clsDecodedUnlimitedCommandString(eCommandType.COMMAND_CELL_IN_RELATION_EQUAL_MASTER, false, strRelationId, strRelationData, false, "", ""));
            string strCodedCommand = CodeUnlimitedCommand(arrdecoCommands);
            return strCodedCommand;
        }
        /// <summary>
        /// Create a command for the relation identified by a pair of values passed as arguments as in detail
        /// </summary>
        public static string CreateInRelationAsDetailUnlimitedCommand(string strRelationId, string strRelationData)
        {
            List<clsDecodedUnlimitedCommandString> arrdecoCommands = new List<clsDecodedUnlimitedCommandString>();

            arrdecoCommands.Add(new clsDecodedUnlimitedCommandString(eCommandType.COMMAND_CELL_IN_RELATION_EQUAL_DETAIL, false, strRelationId, strRelationData, false, "", ""));
            string strCodedCommand = CodeUnlimitedCommand(arrdecoCommands);
            return strCodedCommand;
        }
    }
}
