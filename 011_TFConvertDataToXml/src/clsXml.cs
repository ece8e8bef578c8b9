/*
 * Writes an element tree to a tab-indented XML file through one XmlWriter that is kept between
 * calls. Calls must go in the order OpenFile, then WriteElement on the root, then CloseFile. The
 * open and close methods catch exceptions and put the message in the log string, while
 * WriteElement lets writer exceptions propagate to its caller. clsElement and clsAttribute are
 * plain holders that the reader fills.
 */
using System;
using System.Collections.Generic;
using System.Xml;

namespace TFConvertDataToXml
{
    class clsXml
    {
        #region Atrebute
        private string m_strXmlFilePath;
        /// <summary>
        /// Stays null until OpenFile succeeds; WriteElement and CloseFile both depend on it.
        /// </summary>
        private XmlWriter m_xmlWriter;
        #endregion

        #region Element
        public class clsElement
        {
            /// <summary>
            /// Empty defaults let WriteElement read Length and Count without null checks on
            /// elements made with the default constructor.
            /// </summary>
            public string m_strHeader="";
            public List<clsAttribute> m_listAttrebute = new List<clsAttribute>() { };
            public string m_strText="";
            public List<clsElement> m_listSubElement=new List<clsElement>(){};

            public clsElement()
            { }

            public clsElement(string strHeader, List<clsAttribute> listAttrebute, string strText, List<clsElement> listSubElement)
            {
                this.m_strHeader = strHeader;
                this.m_listAttrebute = listAttrebute;
                this.m_strText = strText;
                this.m_listSubElement = listSubElement;
            }
        }
        #endregion

        #region Attrebute
        public class clsAttribute
        {
            public string m_strName;
            public string m_strValue;

            public clsAttribute(string strName, string strValue)
            { 
                this.m_strName = strName;
                this.m_strValue = strValue;
            }    
        }
        #endregion

        public clsXml(string strXmlPath)
        { 
            this.m_strXmlFilePath = strXmlPath;
        }

        public void OpenFile(ref string strLog)
        {
            try
            {
                XmlWriterSettings setting1 = new XmlWriterSettings() { Indent = true, IndentChars="\t"};
                this.m_xmlWriter = XmlWriter.Create(this.m_strXmlFilePath, setting1);
                this.m_xmlWriter.WriteStartDocument();
            }
            catch (Exception ex)
            {
                // Overwrites the log rather than appending to it; the caller does the appending.
                strLog = ex.Message;
            }
        }

        public void CloseFile(ref string strLog)
        { 
            try
            { 
                m_xmlWriter.WriteEndDocument();
                m_xmlWriter.Close();
            }
            catch (Exception ex)
            {
                strLog=ex.Message;
            }
        }

        /// <summary>
        /// Writes the start tag, then attributes, then text, then children recursively, then the
        /// end tag; attributes must come before any content for XmlWriter to accept them. Spaces in
        /// the header become underscores, so "Main Part" is written as "Main_Part". The flag is
        /// only ever set, never cleared, so the caller must initialise it to false. Empty text is
        /// skipped.
        /// </summary>
        public void WriteElement(clsElement element, ref bool bHasSpace)
        {
            string strHeader = element.m_strHeader;
            if (strHeader.Contains(" "))
            {
                bHasSpace = true;
                strHeader = strHeader.Replace(" ", "_");
            }
            m_xmlWriter.WriteStartElement(strHeader);
            for (int i = 0; i < element.m_listAttrebute.Count; i++)
            {
                this.m_xmlWriter.WriteAttributeString(element.m_listAttrebute[i].m_strName, element.m_listAttrebute[i].m_strValue);
            }
            if (element.m_strText.Length > 0)
            {
                this.m_xmlWriter.WriteString(element.m_strText);
            }
            for (int i = 0; i < element.m_listSubElement.Count; i++)
            {
                this.WriteElement(element.m_listSubElement[i], ref bHasSpace);
            }
            this.m_xmlWriter.WriteEndElement();
        }


    }
}
