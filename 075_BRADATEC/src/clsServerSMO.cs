/*
 * Wraps an SMO Server built from a connection string and collects snapshots of its user databases.
 * MapSmoToThis walks each non-system database and maps it through clsDatabase, which in turn maps
 * tables and columns. Calling it again appends a second full set, since m_arrDBs is not cleared.
 */
using System.Collections.ObjectModel;
using System.Data.SqlClient;

using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;

using BRADATEC;

namespace BRADATEC
{
    public class clsServerSMO
    {
        protected string m_strConnectionString;
        protected ServerConnection m_ServerConnection;
        protected Server m_Server;
        public Collection<clsDatabase> m_arrDBs = new Collection<clsDatabase>();

        public clsServerSMO(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            // SMO's ServerConnection here wraps a Microsoft.Data.SqlClient connection, not the
            // System.Data.SqlClient one that clsGeneralTools uses.
            m_ServerConnection = new ServerConnection(new Microsoft.Data.SqlClient.SqlConnection(m_strConnectionString));
            m_Server = new Server(m_ServerConnection);
        }

        public void MapSmoToThis()
        {
            for (int i = 0; i < m_Server.Databases.Count; i++)
            {
                if (m_Server.Databases[i].IsSystemObject == false)
                {
                    clsDatabase db = new clsDatabase();
                    db.MapSmoToThis(m_Server.Databases[i]);
                    m_arrDBs.Add(db);
                }
            }
        }
    }
}
