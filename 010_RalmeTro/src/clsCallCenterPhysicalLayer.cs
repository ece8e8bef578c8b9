/*
 * Reads and writes rows of the CallCenterPhysicalLayer table through a connection string fixed at
 * construction. GetTable maps every row into a clsRow. Insert, Update and IfExistUpdateElseInsert
 * build SQL text with each value passed through EscapeSql and run it through clsGeneralTools.
 * Inserting a physical layer also runs NewDecoder, which seeds CallCenterFormat rows linked back
 * by PhysicalLayerId, so a new layer and its default formats are written in the same call.
 */
using System;
using System.Linq;
using System.Data.SqlClient;
using BRADATEC;
using System.Data;
using System.Collections.ObjectModel;

namespace RalmeTro
{
    class clsCallCenterPhysicalLayer
    {
        /// <summary>
        /// Used by every query; it is set once in the constructor and not changed afterward.
        /// </summary>
        private string m_strConnectionString = "";
        public clsCallCenterPhysicalLayer(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. a'b
        /// becomes a''b; null becomes an empty string, so a null id is stored or matched as ''.
        /// </summary>
        private static string EscapeSql(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Fills a DataSet and wraps each row of its first table in a clsRow. Any exception is
        /// swallowed, so the caller gets the rows added before it, usually none; an empty result
        /// looks the same whether the table is empty or the query failed.
        /// </summary>
        public Collection<clsRow> GetTable()
        {
            Collection<clsRow> collectionRow = new Collection<clsRow>();
            DataSet dataSet = new DataSet();
            string strSQL = "select * from CallCenterPhysicalLayer";
            SqlDataAdapter adapter = new SqlDataAdapter(strSQL, m_strConnectionString);
            try
            {
                adapter.Fill(dataSet);
                for (int i = 0; i < dataSet.Tables[0].Rows.Count; i++)
                {
                    collectionRow.Add(new clsRow(dataSet.Tables[0].Rows[i]));
                }
            }
            catch 
            {

            }
            return collectionRow;
        }


        /// <summary>
        /// Both the table insert and NewDecoder run even if the first fails; the &amp;= makes the
        /// result true only when every command reported success.
        /// </summary>
        public bool Insert(string strId, string strType, string strPort, string strComputerName)
        {
            bool result = true;
         
            string strError = "";
            string strCommand = "insert into CallCenterPhysicalLayer (TF_Id, PortType, Port, ComputerName) " +
                "values ('" + EscapeSql(strId) + "', '" + EscapeSql(strType) + "', '" + EscapeSql(strPort) + "', '" + EscapeSql(strComputerName) + "')";
            result &= clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strError);

            result &= NewDecoder(strId);

            return result;
           
        }

        /// <summary>
        /// Only Port and ComputerName change; PortType keeps the value set at insert, which is why
        /// no type is taken here.
        /// </summary>
        public bool Update(string strId, string strPort, string strComputerName)
        {
          
            string strError = "";
            string strCommand = "update CallCenterPhysicalLayer set " +
                "Port ='" + EscapeSql(strPort) + "', ComputerName='" + EscapeSql(strComputerName) + "' " +
                "where TF_Id ='" + EscapeSql(strId) + "'";
            return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strError);
        }


        /// <summary>
        /// Looks the id up first. A failed lookup returns false and writes nothing, an existing row
        /// is updated with its type kept, and otherwise a new row plus its default formats is
        /// inserted.
        /// </summary>
        public bool IfExistUpdateElseInsert(string strId, string strType, string strPort, string strComputerName)
        {
            DataTable dt = new DataTable();
            string strSQL = "select * from CallCenterPhysicalLayer where TF_Id='" + EscapeSql(strId) + "'";
            string strError = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, ref dt, ref strError))
            {
                if (dt.Rows.Count > 0)
                {
                    return Update(strId, strPort, strComputerName);
                }
                else
                {
                    return Insert(strId, strType, strPort, strComputerName);
                }
            }
            else return false;
            
        }


        /// <summary>
        /// Inserts four default CallCenterFormat rows for the given layer, each with its own id
        /// from clsGeneralTools.CreateGuid and PhysicalLayerId set to the layer id. Every insert
        /// runs regardless of earlier failures, strError is overwritten each time, and the result
        /// is true only if all four succeeded. The first row carries only a name, key and row
        /// splitter; the last has no key or filter.
        /// </summary>
        private bool NewDecoder(string strPhysicalLayerId)
        {
            bool result = true;
            string strError = "";
            string strCommand = "";

            strCommand = "insert into CallCenterFormat " +
                " (TF_Id,   chPatternName,   chPatternKey,   chRowSpliter,   PhysicalLayerId) values " +
                " ('" + clsGeneralTools.CreateGuid() + "',   'No Important Row',   'ALM,---,Date',   ' ',   '" + EscapeSql(strPhysicalLayerId) + "')";
            result &= clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strError);

            strCommand = "insert into CallCenterFormat " +
                " (TF_Id,   chPatternName,   chPatternKey,   chPatternFormat,   chFilter,   chTransfer,   chInternal,   chIsNotAnswer,   chRowSpliter,   iDirection,   PhysicalLayerId) values " +
                " ('" + clsGeneralTools.CreateGuid() + "',   'IsInternal',   'EXT',   ':DATE_ymd:,:TIME_S:,:EXT:,:CALLNUM:',   'EXT',   'TR',   'EXT',   'NA',   ' ',   1,   '" + EscapeSql(strPhysicalLayerId) + "')";
            result &= clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strError);
            strCommand = "insert into CallCenterFormat " +
                " (TF_Id,   chPatternName,   chPatternKey,   chPatternFormat,   chFilter,   chTransfer,   chInternal,   chIsNotAnswer,   chRowSpliter,   iDirection,   PhysicalLayerId) values " +
                " ('" + clsGeneralTools.CreateGuid() + "',   'IncamingCall',   '<I>',   ':DATE_ymd:,:TIME_S:,:EXT:,:CO:,:CALLERID:,:RING:,:DURATION:,:NI:',   '<I>,<D>,<D>*<I>',   'TR',   'EXT',   'NA',   ' ',   0,   '" + EscapeSql(strPhysicalLayerId) + "')";
            result &= clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strError);
            strCommand = "insert into CallCenterFormat " +
                " (TF_Id,   chPatternName,   chPatternFormat,   chTransfer,   chInternal,   chIsNotAnswer,   chRowSpliter,   iDirection,   PhysicalLayerId) values " +
                " ('" + clsGeneralTools.CreateGuid() + "',   'OutgoingCall',   ':DATE_ymd:,:TIME_S:,:EXT:,:CO:,:CALLNUM:,:DURATION:,:NI:',   'TR',   'EXT',   'NA',   ' ',   1,   '" + EscapeSql(strPhysicalLayerId) + "')";
            result &= clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strError);

            return result;
        }
        /// <summary>
        /// Snapshot of one CallCenterPhysicalLayer row; each column is read by name with ToString,
        /// so a DBNull column becomes an empty string rather than null.
        /// </summary>
        public class clsRow
        {
            public const string m_cType_SerialPort = "SerialPort";
            public const string m_cType_TcpIp = "TcpIp";
            public string m_strId;
            public string m_strType;
            public string m_strPort;//در صورتی که نوع شماره پورت باشد، در صورتی که نوع آی پی باشد
            public string m_strComputerName;
            public clsRow(DataRow r)
            {
                m_strId = r["TF_Id"].ToString();
                m_strType = r["PortType"].ToString();
                m_strPort = r["Port"].ToString();
                m_strComputerName = r["ComputerName"].ToString();

            }
        }

    }
}
