/*
 * Maps an SMO Database into a clsDatabase. It assigns a new GUID id, copies the name, and adds a
 * clsTable for each non-system table to m_arrTable in SMO's order.
 */
using System.Collections.ObjectModel;

namespace BRADATEC
{
    public class clsDatabase
    {
        public string m_strId = "";
        public string m_strName = "";
        public Collection<clsTable> m_arrTable = new Collection<clsTable>();

        public void MapSmoToThis(Microsoft.SqlServer.Management.Smo.Database db)
        {
            m_strId = clsGeneralTools.CreateGuid();
            m_strName = db.Name;
            for (int i = 0; i < db.Tables.Count; i++)
            {
                // System tables are skipped, so only user tables are snapshotted.
                if (db.Tables[i].IsSystemObject == false)
                {
                    clsTable t = new clsTable();
                    t.MapSmoToThis(db.Tables[i]);
                    m_arrTable.Add(t);
                }
            }
        }
    }
}
