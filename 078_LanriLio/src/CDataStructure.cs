/*
 * A name, value and display-name entry that can hold nested bit-field entries of the same kind; a
 * null display name is stored as an empty string, and a null bit-field list leaves the new empty
 * list in place.
 */
using System.Collections.Generic;

namespace LanriLio
{
    public class CDataStructure
    {
        public string m_strName;
        public string m_strValue;
        public string m_strValueName;
        public List<CDataStructure> m_listBitField = new List<CDataStructure>();
        public CDataStructure(string strName, string strValue, string strValueName = "", List<CDataStructure> listBitField = null)
        {
            this.m_strName = strName;
            this.m_strValue = strValue;
            this.m_strValueName = (strValueName == null) ? "" : strValueName;
            if (listBitField != null)
            {
                this.m_listBitField = listBitField;
            }
        }
    }
}
