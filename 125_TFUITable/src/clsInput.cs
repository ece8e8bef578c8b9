/*
 * Pairs a table id with an optional where string, which is empty when no where string is given.
 */
namespace TFUITable
{
    public class clsInput
    {
        public string m_strTableId = "";
        public string m_strWhere = "";
        public clsInput(string strTableId, string strWhere = "")
        {
            m_strTableId = strTableId;
            m_strWhere = strWhere;
        }

    }
}
