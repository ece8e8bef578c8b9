using System;
using System.Data.SqlClient;
using LanriLio;

namespace CSqlLogNameSpace
{
    /// <summary>
    /// Writes THW64 message packets as rows of the SQL table tblHW64Log (the columns that the log
    /// search of the client queries), on the connection string of ZendeZa.clsXmlSearch as CConfig
    /// does. A row added with an id can later be refreshed by UpdateLog; after Close nothing is
    /// written.
    /// </summary>
    public class CSqlLog
    {
        public enum EMainObject { None, HW, Service, Client, Card }

        private const string c_CreateTable =
            " if object_id('tblHW64Log') is null create table tblHW64Log (TF_Id nvarchar(50) not null, Datetime datetime not null, ServerName nvarchar(100), " +
            " Sender nvarchar(20), Receiver nvarchar(20), GroupCode int, SubjectCode int, SubjectName nvarchar(100), IndexName nvarchar(50), " +
            " IndexValue nvarchar(20), CardJumper nvarchar(30), BinaryPacket nvarchar(4000), TextPacket nvarchar(4000)) ";

        private bool m_bClosed = false;
        private bool m_bTableChecked = false;

        public bool AddLog(EMainObject sender, EMainObject receiver, CMsgPacket packet, string strId = null)
        {
            string strInsert = " insert into tblHW64Log (TF_Id, Datetime, ServerName, Sender, Receiver, GroupCode, SubjectCode, SubjectName, IndexName, IndexValue, CardJumper, BinaryPacket, TextPacket) " +
                               " values (@Id, getdate(), @ServerName, @Sender, @Receiver, @GroupCode, @SubjectCode, @SubjectName, @IndexName, @IndexValue, @CardJumper, @BinaryPacket, @TextPacket) ";
            return Execute(strInsert,
                           new SqlParameter("@Id", strId ?? Guid.NewGuid().ToString()),
                           new SqlParameter("@ServerName", Environment.MachineName),
                           new SqlParameter("@Sender", sender.ToString()),
                           new SqlParameter("@Receiver", receiver.ToString()),
                           new SqlParameter("@GroupCode", (object)packet.m_Group?.Code.Value ?? DBNull.Value),
                           new SqlParameter("@SubjectCode", (object)packet.m_Subject?.Code ?? DBNull.Value),
                           new SqlParameter("@SubjectName", (object)packet.m_Subject?.Name ?? DBNull.Value),
                           new SqlParameter("@IndexName", (object)packet.m_Subject?.Index?.Name ?? DBNull.Value),
                           new SqlParameter("@IndexValue", packet.m_iIndexValue.ToString()),
                           new SqlParameter("@CardJumper", CGeneral.ConvertToHex(packet.m_iCardJumper)),
                           new SqlParameter("@BinaryPacket", packet.m_strBinaryPacket ?? ""),
                           new SqlParameter("@TextPacket", packet.m_TextPacket ?? ""));
        }

        public bool UpdateLog(string strId)
        {
            return Execute(" update tblHW64Log set Datetime = getdate() where TF_Id = @Id ", new SqlParameter("@Id", strId));
        }

        public void Close()
        {
            m_bClosed = true;
        }

        private bool Execute(string strSql, params SqlParameter[] parameters)
        {
            if (m_bClosed)
                return false;
            try
            {
                using (SqlConnection con = new SqlConnection(new ZendeZa.clsXmlSearch().GetLastConnectionString()))
                {
                    con.Open();
                    if (!m_bTableChecked)
                    {
                        new SqlCommand(c_CreateTable, con).ExecuteNonQuery();
                        m_bTableChecked = true;
                    }
                    SqlCommand cmd = new SqlCommand(strSql, con);
                    cmd.Parameters.AddRange(parameters);
                    return cmd.ExecuteNonQuery() > 0;
                }
            }
            catch
            {
                return false;
            }
        }
    }
}
