/*
 * Turns one SMO Table into a snapshot. It stores a new GUID id, the name, a clsColumn for each
 * column in SMO's order, and a structForeignKey for each foreign key. Each key holds its name, the
 * referenced table name, and pairs of local and referenced column names. clsDatabase.MapSmoToThis
 * calls it for each non-system table.
 */
using System.Collections.ObjectModel;

namespace BRADATEC
{
    public class clsTable
    {
        public string m_strId = "";
        public string m_strName = "";

        public Collection<clsColumn> m_arrColumn = new Collection<clsColumn>();
        public Collection<structForeignKey> m_arrstructForeignKey = new Collection<structForeignKey>();

        public void MapSmoToThis(Microsoft.SqlServer.Management.Smo.Table t)
        {
            m_strId = clsGeneralTools.CreateGuid();
            m_strName = t.Name;
            for (int i = 0; i < t.Columns.Count; i++)
            {
                clsColumn c = new clsColumn();
                c.MapSmoToThis(t.Columns[i]);
                m_arrColumn.Add(c);
            }
            for (int i = 0; i < t.ForeignKeys.Count; i++)
            {
                // fk is a struct, but its m_arrColumn field is a reference. Columns added in the
                // loop below are therefore still visible in the copy that is stored by the Add
                // after the loop.
                structForeignKey fk = new structForeignKey(t.ForeignKeys[i].Name, t.ForeignKeys[i].ReferencedTable);
                for (int j = 0; j < t.ForeignKeys[i].Columns.Count; j++)
                {
                    structForeignKey.structFKColumn col = new structForeignKey.structFKColumn(t.ForeignKeys[i].Columns[j].Name, t.ForeignKeys[i].Columns[j].ReferencedColumn);
                    fk.m_arrColumn.Add(col);
                }
                m_arrstructForeignKey.Add(fk);
            }
        }

        public struct structForeignKey
        {
            public string m_strName;
            public string m_strRefrencedTable;
            public Collection<structFKColumn> m_arrColumn;
            public structForeignKey(string strName, string strRefTable)
            {
                // The list is created here so that every constructed key has one. A default
                // structForeignKey has a null m_arrColumn.
                m_arrColumn = new Collection<structFKColumn>();
                m_strName = strName;
                m_strRefrencedTable = strRefTable;
            }
            public struct structFKColumn
            {
                public string m_strName;
                public string m_strRefColumn;

                public structFKColumn(string strName, string strRefColumn)
                {
                    m_strName = strName;
                    m_strRefColumn = strRefColumn;
                }
            }
        }
    
    }
}
