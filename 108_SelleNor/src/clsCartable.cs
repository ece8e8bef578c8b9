/*
 * Bundles four public strings (id, name, color, query) that the four-argument constructor fills in
 * order.
 */
using System.Windows.Forms;

namespace SelleNor
{
    public class clsCartable
    {
        public string m_strTF_Id = "";
        public string m_strName = "";
        public string m_strColor = "";
        public string m_strQuery = "";
        /// <summary>
        /// Leaves every field at its empty-string initializer, so none starts null.
        /// </summary>
        public clsCartable()
        { }
        public clsCartable(string strTF_Id,string strName, string strColor, string strQuery)
        {
            m_strTF_Id = strTF_Id;
            m_strName = strName;
            m_strColor = strColor;
            m_strQuery = strQuery;
        }
    }
}
