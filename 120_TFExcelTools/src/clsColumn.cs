namespace TFExcelTools
{
    /// <summary>
    /// One column of the table being exported: its table, whether it goes to the file, and for a
    /// foreign key the referenced column and the column shown in its place.
    /// </summary>
    public class clsColumn
    {
        public string m_strTableName;
        public string m_strTableId;
        public string m_strName;
        public bool m_bShow;
        public clsColumn m_colFK;
        public clsColumn m_ColShow;

        public clsColumn(string strTableName, string strTableId, string strName, bool bShow, clsColumn colFK, clsColumn colShow)
        {
            m_strTableName = strTableName;
            m_strTableId = strTableId;
            m_strName = strName;
            m_bShow = bShow;
            m_colFK = colFK;
            m_ColShow = colShow;
        }
    }
}
