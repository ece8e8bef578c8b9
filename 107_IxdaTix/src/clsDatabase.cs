/*
 * Reads and writes SQL Server data for the call-center decoder: physical-layer channels, the
 * CallCenterMessage_ tables of raw sample messages, and the CallCenterFormat pattern rows. Queries
 * use the stored connection string, except GetPatternId, which reads clsGlobal's. Values are
 * passed as parameters, and table names spliced into SQL are bracket-quoted by QuoteName. Failures
 * during a query are caught: reads return empty values or false, writes return false, and the
 * message goes to strLog where the method has one. A pattern row is created by NewPattern and then
 * filled by UpdatePattern, which finds it by name and channel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using DraleDor;
using BRADATEC;
using System.Collections.ObjectModel;

namespace IxdaTix
{
    class clsDatabase
    {
        private string m_strConnectionString;

        public clsDatabase(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Wraps an identifier in square brackets and doubles any closing bracket, so a name cannot
        /// end the quoted part early: a]b becomes [a]]b], and null becomes [].
        /// </summary>
        private static string QuoteName(string strName)
        {
            return "[" + (strName ?? "").Replace("]", "]]") + "]";
        }

        /// <summary>
        /// Maps an empty string to SQL NULL so blank fields are stored as NULL rather than empty
        /// text; a null argument throws on Length, which UpdatePattern's catch then reports.
        /// </summary>
        private static object ToDbValue(string strValue)
        {
            return strValue.Length == 0 ? (object)DBNull.Value : strValue;
        }

        #region 물리계층
        /// <summary>
        /// Returns the TF_Id of every CallCenterPhysicalLayer row in the server's order; any
        /// failure is swallowed and the collection comes back empty.
        /// </summary>
        public Collection<string> GetPhysiacalLayerTable()
        {
            Collection<string> arrPhysicalLayer = new Collection<string>();
            DataSet ds = new DataSet();
            string strQuery = "select * from CallCenterPhysicalLayer";
            SqlDataAdapter sda = new SqlDataAdapter(strQuery, m_strConnectionString);

            try
            {
                sda.Fill(ds);
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    arrPhysicalLayer.Add(ds.Tables[0].Rows[i]["TF_Id"].ToString());
                }
            }
            catch
            { }

            return arrPhysicalLayer;
        }

        /// <summary>
        /// Returns the Port of the layer with this TF_Id; with no match Rows[0] throws and the
        /// catch gives an empty string, and with several matches the first row wins.
        /// </summary>
        public string GetPhysicallayerPortNumber(string strId)
        {
            DataSet ds = new DataSet();
            string strQuery = "select * from CallCenterPhysicalLayer where TF_Id =@Id";
            SqlDataAdapter sda = new SqlDataAdapter(strQuery, m_strConnectionString);
            // A null id is replaced by an empty string so the parameter always carries a value.
            sda.SelectCommand.Parameters.AddWithValue("@Id", strId ?? "");

            try
            {
                sda.Fill(ds);
                return ds.Tables[0].Rows[0]["Port"].ToString();
            }
            catch
            {
                return "";
            }
        }
        #endregion

        public List<string> GetAllCallCenterTables()
        {
            List<string> arrList = new List<string>();
            // In LIKE, _ matches any single character, so this picks every table whose name is
            // CallCenterMessage followed by at least one character, sorted by name.
            string strQuery = " select * from  sys.tables where name like 'CallCenterMessage_%' order by name";
            DataTable dtTable = new DataTable();
            string strErrerMessage = "";

            // The helper's bool result gates the projection; when it reports failure the empty
            // list is returned and its error text is dropped.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtTable, ref strErrerMessage, ""))
            { arrList = dtTable.AsEnumerable().Select(row => row["name"].ToString()).ToList(); }

            return arrList;
        }

        /// <summary>
        /// Picks one RawMessage at random from the channel's rows; Next(n) yields 0 to n-1, so with
        /// 3 rows the index is 0, 1 or 2. No rows or a failed query give an empty string, and
        /// strLog is written only on failure.
        /// </summary>
        public string GetRandomRawMessage(string strTableName, string strPhysicalLayerId, ref string strLog)
        {
            DataSet ds = new DataSet();
            // A table name cannot be a parameter, so it is quoted by QuoteName before being
            // spliced in.
            SqlDataAdapter sda = new SqlDataAdapter("select * from [dbo]." + QuoteName(strTableName) + " where PhysicalLayerId=@PhysicalLayerId", m_strConnectionString);
            sda.SelectCommand.Parameters.AddWithValue("@PhysicalLayerId", strPhysicalLayerId ?? "");

            try
            {
                sda.Fill(ds);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    Random r = new Random();
                    int nIndex = r.Next(ds.Tables[0].Rows.Count);

                    return ds.Tables[0].Rows[nIndex]["RawMessage"].ToString();
                }
            }
            catch (Exception e)
            {
                strLog = e.Message;
            }

            return "";
        }

        /// <summary>
        /// Returns RawMessage from up to 50 of the channel's rows; with no ORDER BY the server
        /// chooses which 50. Field&lt;string&gt; yields null for a NULL cell, so the list may hold
        /// nulls.
        /// </summary>
        public List<string> GetAllMessage(string strTableName, string strPhysicalLayerId, ref string strLog)
        {
            DataTable dt = new DataTable();
            SqlDataAdapter sda = new SqlDataAdapter("select top 50 * from [dbo]." + QuoteName(strTableName) + " where PhysicalLayerId=@PhysicalLayerId", m_strConnectionString);
            sda.SelectCommand.Parameters.AddWithValue("@PhysicalLayerId", strPhysicalLayerId ?? "");

            try
            {
                sda.Fill(dt);
                List<string> list = dt.AsEnumerable()
                .Select(r => r.Field<string>("RawMessage"))
                .ToList();
                return list;
            }
            catch (Exception e)
            {
                strLog = e.Message;
            }

            return new List<string>();
        }


        /// <summary>
        /// Fills the caller's DataSet with every CallCenterFormat row for the channel and returns
        /// whether the query ran; rows can be added to what the DataSet already holds, so pass a
        /// fresh one.
        /// </summary>
        public bool GetPatternName(string strPhysicalLayerId, ref DataSet ds, ref string strLog)
        {
            SqlDataAdapter sda = new SqlDataAdapter("select * from [dbo].[CallCenterFormat] where PhysicalLayerId=@PhysicalLayerId", m_strConnectionString);
            sda.SelectCommand.Parameters.AddWithValue("@PhysicalLayerId", strPhysicalLayerId ?? "");

            try
            {
                sda.Fill(ds);
                return true;
            }
            catch (Exception e)
            {
                strLog = e.Message;
            }

            return false;
        }

        /// <summary>
        /// Returns TF_Id only when exactly one row matches channel and name; zero or duplicate
        /// matches and any failure give an empty string.
        /// </summary>
        public string GetPatternId(string strPhysicalLayerId, string strPatternName)
        {
            DataSet ds = new DataSet();
            SqlDataAdapter sda = new SqlDataAdapter("select * from [dbo].[CallCenterFormat] where PhysicalLayerId=@PhysicalLayerId and chPatternName=@PatternName", clsGlobal.g_strConnectionString);
            sda.SelectCommand.Parameters.AddWithValue("@PhysicalLayerId", strPhysicalLayerId ?? "");
            sda.SelectCommand.Parameters.AddWithValue("@PatternName", strPatternName ?? "");

            try
            {
                sda.Fill(ds);
                if (ds.Tables[0].Rows.Count == 1)
                {
                    return ds.Tables[0].Rows[0]["TF_Id"].ToString();
                }
            }
            catch
            { }

            return "";
        }

        /// <summary>
        /// Fills the caller's DataSet with the rows whose TF_Id equals strId; an id with no match
        /// still returns true with an empty table.
        /// </summary>
        public bool GetPattern(string strId, ref DataSet ds, ref string strLog)
        {
            SqlDataAdapter sda = new SqlDataAdapter("select * from [dbo].[CallCenterFormat] where TF_Id=@Id", m_strConnectionString);
            sda.SelectCommand.Parameters.AddWithValue("@Id", strId ?? "");

            try
            {
                sda.Fill(ds);
                return true;
            }
            catch (Exception e)
            {
                strLog = e.Message;
            }

            return false;
        }

        /// <summary>
        /// Rewrites the seven data columns of every row matching both pattern name and channel,
        /// storing blank arguments as NULL. The affected-row count is not checked, so a name with
        /// no row still returns true; a new pattern needs NewPattern first.
        /// </summary>
        public bool UpdatePattern(string strPhysicalLayerId, string strPatternName, string strPatternKey, string strPatternFormat, string strFilter, string strTransfer, string strInternal, string strIsNotAnswer, string strRowSpliter, ref string strLog)
        {
            try
            {
                SqlCommand myCommand = new SqlCommand();
                myCommand.Connection = new SqlConnection(m_strConnectionString);
                myCommand.Connection.Open();

                StringBuilder sb = new StringBuilder();
                // Environment.NewLine only splits the SQL text across lines and does not change
                // the statement.
                sb.AppendFormat("Update [dbo].[CallCenterFormat] set chPatternKey = @PatternKey,{0}" +
                                "                                    chPatternFormat = @PatternFormat,{0}" +
                                "                                    chFilter = @Filter,{0}" +
                                "                                    chTransfer = @Transfer,{0}" +
                                "                                    chInternal = @Internal,{0}" +
                                "                                    chIsNotAnswer = @IsNotAnswer,{0}" +
                                "                                    chRowSpliter = @RowSpliter{0}" +
                                "where chPatternName = @PatternName and PhysicalLayerId = @PhysicalLayerId",
                                                 Environment.NewLine);

                myCommand.Parameters.AddWithValue("@PatternName", ToDbValue(strPatternName));
                myCommand.Parameters.AddWithValue("@PatternKey", ToDbValue(strPatternKey));
                myCommand.Parameters.AddWithValue("@PatternFormat", ToDbValue(strPatternFormat));
                myCommand.Parameters.AddWithValue("@Filter", ToDbValue(strFilter));
                myCommand.Parameters.AddWithValue("@Transfer", ToDbValue(strTransfer));
                myCommand.Parameters.AddWithValue("@Internal", ToDbValue(strInternal));
                myCommand.Parameters.AddWithValue("@IsNotAnswer", ToDbValue(strIsNotAnswer));
                myCommand.Parameters.AddWithValue("@RowSpliter", ToDbValue(strRowSpliter));
                myCommand.Parameters.AddWithValue("@PhysicalLayerId", ToDbValue(strPhysicalLayerId));

                myCommand.CommandText = sb.ToString();
                myCommand.ExecuteNonQuery();

                myCommand.Connection.Close();

                return true;
            }
            catch (Exception e)
            {
                strLog = e.Message;
            }

            return false;
        }


        /// <summary>
        /// Creates a row holding only the id, channel and pattern name; the other columns are
        /// filled later by UpdatePattern, keyed by pattern name.
        /// </summary>
        public bool NewPattern(string strPhysicalLayerId, string strId, string strPatternName, ref string strLog)
        {
            try
            {
                SqlCommand myCommand = new SqlCommand();
                myCommand.Connection = new SqlConnection(m_strConnectionString);
                myCommand.Connection.Open();
                // Only the key columns are set here; null arguments become empty strings, whereas
                // UpdatePattern turns empty strings into NULL.
                myCommand.CommandText = "insert into [dbo].[CallCenterFormat] (TF_Id, PhysicalLayerId, chPatternName) values (@Id, @PhysicalLayerId, @PatternName)";
                myCommand.Parameters.AddWithValue("@Id", strId ?? "");
                myCommand.Parameters.AddWithValue("@PatternName", strPatternName ?? "");
                myCommand.Parameters.AddWithValue("@PhysicalLayerId", strPhysicalLayerId ?? "");
                myCommand.ExecuteNonQuery();
                myCommand.Connection.Close();

                return true;
            }
            catch (Exception e)
            {
                strLog = e.Message;
            }

            return false;
        }



        /// <summary>
        /// Deletes every CallCenterFormat row for all channels; failure returns false with no
        /// message, as there is no strLog here.
        /// </summary>
        public bool DeleteAllPattern()
        {
            try
            {
                SqlCommand myCommand = new SqlCommand();
                myCommand.Connection = new SqlConnection(m_strConnectionString);
                myCommand.Connection.Open();

                StringBuilder sb = new StringBuilder();
                sb.AppendFormat("delete from [dbo].[CallCenterFormat]");

                myCommand.CommandText = sb.ToString();
                myCommand.ExecuteNonQuery();
                myCommand.Connection.Close();
                return true;
            }
            catch
            { return false; }
        }
    }
}
