/*
 * Reads a database node tree into memory and writes it out as an XML file, reporting the outcome
 * through a boolean result and an appended text log. Both public methods take the same steps in
 * the same order: build the reader from the connection string, read the whole element tree, open
 * the writer, write the root element recursively, then close the file. They differ only in which
 * reader method builds the tree. Any exception thrown along the way is caught, its message is
 * appended to the log, and false is returned.
 */
using System;
using ZennoLin;
using DraleDor;

namespace TFConvertDataToXml
{
    public class clsMain
    {
        #region Private Function

        /// <summary>
        /// Adds the new message on its own line, or returns it alone when the existing log is
        /// empty, so the log never begins with a blank line; for example "" and "a" gives "a",
        /// while "a" and "b" gives "a", a newline, then "b".
        /// </summary>
        static private string AddLog(string strOldLog, string strNewLog)
        {
            if (strOldLog.Length > 0)
            {
                return strOldLog + Environment.NewLine + strNewLog;
            }
            else
            {
                return strNewLog;
            }
        }

        #endregion

        #region Public functions

        static public bool ConvertTFDataToXml(string strConnectionString, string strTFNodeId, string strXmlFilePath, ref string strLog)
        {
            try
            {
                string strInternalLog = "";        
                clsTFTools TFTools1 = new clsTFTools(strConnectionString);
                // The whole tree is read before the file is opened, so a failure while reading
                // throws before any output file is created.
                clsXml.clsElement FirstElement = TFTools1.ReadTFData(strTFNodeId);
                clsXml Xml1 = new clsXml(strXmlFilePath);
                // OpenFile and CloseFile report problems only by setting the log string, not by
                // throwing, which is why their text is appended here; if the open fails the writer
                // stays unset and WriteElement then throws into the catch below.
                Xml1.OpenFile(ref strInternalLog);
                strLog = AddLog(strLog, strInternalLog);
                bool bHasspace=false;
                Xml1.WriteElement(FirstElement,ref bHasspace);
                // The flag is shared by the whole recursive write, so this note is logged once no
                // matter how many headers contained spaces.
                if (bHasspace)
                {
                    strLog = AddLog(strLog, "It has ' ' So it replaced by '_'");
                }
                Xml1.CloseFile(ref strInternalLog);
                strLog = AddLog(strLog, strInternalLog);
                return true;
            }
            catch (Exception ex)
            {
                strLog = AddLog(strLog, ex.Message);
                return false;
            }        
        }

        static public bool ConvertRawDataToXml(string strConnectionString, string strTFNodeId, string strXmlFilePath, ref string strLog)
        {
            try
            {
                string strInternalLog = "";
                clsTFTools TFTools1 = new clsTFTools(strConnectionString);
                // Same flow as ConvertTFDataToXml, but the tree is built by ReadRawData with a
                // fixed table name.
                clsXml.clsElement FirstElement = TFTools1.ReadRawData("TelsaFrameWork",strTFNodeId);
                clsXml Xml1 = new clsXml(strXmlFilePath);
                Xml1.OpenFile(ref strInternalLog);
                strLog = AddLog(strLog, strInternalLog);
                bool bHasspace = false;
                Xml1.WriteElement(FirstElement,ref bHasspace);
                if (bHasspace)
                {
                    strLog = AddLog(strLog, "It has ' ' So it replaced by '_'");
                }
                Xml1.CloseFile(ref strInternalLog);
                strLog = AddLog(strLog, strInternalLog);
                return true;
            }
            catch (Exception ex)
            {
                strLog = AddLog(strLog, ex.Message);
                return false;
            }        
        }

        #endregion
    }
}
