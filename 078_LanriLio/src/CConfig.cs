/*
 * Keeps per-machine configuration in memory as subjects keyed by name, card and index, each
 * holding named values, and mirrors it to an XML file and a SQL table. The constructor makes sure
 * the file exists, then fills memory from SQL when the file is empty, or from the file otherwise.
 * Callers read and write through ReadFromXml and WriteToXml; every minute a timer writes the whole
 * document back to the file and upserts each value into SQL. CConfigSql finds this machine's rows
 * through a server id looked up by machine name, and waits for a polled connection string before
 * touching the database.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Xml.Serialization;
using System.Threading;
using System.Timers;
using System.Data;
using System.Data.SqlClient;
using System.Data.Sql;
using System.Runtime.CompilerServices;

namespace LanriLio
{
    public class CConfig
    {
        /// <summary>
        /// Serializer shapes for the file: a THW64MessageConfig root holding subject elements with
        /// a name attribute, Index and Card child elements and Data elements, each Data having a
        /// name attribute and Value and ValueName children.
        /// </summary>
        public class CConfigXmlModel
        {
            [XmlRoot("THW64MessageConfig")]
            public class SubjectXmlDoc
            {
                public SubjectXmlDoc()
                {
                    // The list is created here, so a document with no subject elements yields an
                    // empty list rather than null.
                    this.SubjectList = new List<SubjectModel>();
                }

                [XmlElement("subject")]
                public List<SubjectModel> SubjectList
                {
                    get;
                    set;
                }
            }

            /// <summary>
            /// Card and Index are held as strings; lookups compare them with the numeric card and
            /// index turned into decimal text, so card 3 matches only the text 3, not a padded form
            /// such as 03.
            /// </summary>
            public class SubjectModel
            {
                [XmlAttribute("name")]
                public string Name;

                [XmlElement("Data")]
                public List<DataModel> DataList;

                [XmlElement("Index")]
                public string Index;

                [XmlElement("Card")]
                public string CardJumper;

                public SubjectModel()
                {
                    this.DataList = new List<DataModel>();
                }
            }

            public class DataModel
            {
                [XmlAttribute("name")]
                public string Name;

                [XmlElement("Value")]
                public string Value
                {
                    get;
                    set;
                }

                [XmlElement("ValueName")]
                public string ValueName
                {
                    get;
                    set;
                }
            }
        }

        /// <summary>
        /// Reads and writes the whole document as one XML file; every method builds the path from
        /// the same folder and file name set in the constructor.
        /// </summary>
        public class CConfigFile
        {
            private string m_strXmlFilePath = "";
            private string m_strXmlFileName = "";

            public CConfigFile()
            {
                //获取放在上一级目录，config目录中的xml文件
                m_strXmlFilePath = CGeneral.GetTarget() + "Config\\THW64\\";
                m_strXmlFileName = "THW64MessageConfig.xml";
            }

            public bool ExistConfigFile()
            {
                return System.IO.File.Exists(m_strXmlFilePath + m_strXmlFileName);
            }

            /// <summary>
            /// Expects the file to exist, since File.ReadAllText throws otherwise; a file holding
            /// only whitespace counts as not empty.
            /// </summary>
            public bool EmptyConfigFile()
            {
                String txtvalue = System.IO.File.ReadAllText(m_strXmlFilePath + m_strXmlFileName);
                Int32 txtlen = txtvalue.Length;
                return (txtlen == 0);
            }

            /// <summary>
            /// Creates the folder if needed and leaves a zero-length file, which EmptyConfigFile
            /// then reports as empty; an existing file is truncated. Any IO error gives false.
            /// </summary>
            public bool CreateConfigFile()
            {
                try
                {
                    if (!System.IO.Directory.Exists(m_strXmlFilePath))
                    {
                        System.IO.Directory.CreateDirectory(m_strXmlFilePath);
                    }

                    System.IO.StreamWriter sw = new System.IO.StreamWriter(m_strXmlFilePath + m_strXmlFileName);
                    sw.Close();
                    return true;
                }
                catch
                {
                    return false;
                }
            }

            public bool LoadFile2Xml(ref CConfigXmlModel.SubjectXmlDoc xml)
            {
                // The file is opened before the try, so a missing or locked file raises to the
                // caller instead of returning false.
                System.IO.FileStream file = new System.IO.FileStream(m_strXmlFilePath + m_strXmlFileName, System.IO.FileMode.Open);

                try
                {
                    XmlSerializer xd = new XmlSerializer(typeof(CConfigXmlModel.SubjectXmlDoc));

                    // On a parse failure the catch swallows the error, xml keeps its old value and
                    // false is returned; the finally closes the file in both cases.
                    xml = (CConfigXmlModel.SubjectXmlDoc)xd.Deserialize(file);
                    return true;
                }
                catch (System.Exception)
                {
                }
                finally
                {
                    if (file != null)
                        file.Close();
                }

                return false;
            }

            /// <summary>
            /// Replaces the file's whole content with the serialized document; any error gives
            /// false.
            /// </summary>
            public bool LoadXml2File(CConfigXmlModel.SubjectXmlDoc xml)
            {
                try
                {
                    XmlSerializer xd = new XmlSerializer(typeof(CConfigXmlModel.SubjectXmlDoc));

                    System.IO.TextWriter xmlwriter = new System.IO.StreamWriter(m_strXmlFilePath + m_strXmlFileName);

                    xd.Serialize(xmlwriter, xml);

                    xmlwriter.Close();

                    return true;
                }
                catch
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// All database access for the configuration. Every query is scoped to the
        /// OfflineRecordServers row whose ServerName equals this machine's name, taking the first
        /// such row.
        /// </summary>
        public class CConfigSql
        {
            /// <summary>
            /// Static, so every instance and its polling thread share one connection string, and
            /// the latest read wins.
            /// </summary>
            static private string m_strConnectionString = "";
            private bool m_bContinue = true;
            /// <summary>
            /// Set once a non-empty string has been read and never cleared again, even if a later
            /// read returns empty.
            /// </summary>
            private bool m_bIsReaded = false;

            public CConfigSql()
            {
                // The connection string is read once here, then polled once a second on its own
                // thread until Close; until the first non-empty read, every method guarded by
                // m_bIsReaded returns false.
                m_strConnectionString = ReadConnectionString();
                m_bIsReaded = m_strConnectionString.Length > 0;
                // A new Thread is a foreground thread by default, so this loop keeps the process
                // alive until Close sets m_bContinue to false.
                Thread _thread = new Thread(Thread_ReadConnectionString);
                _thread.Start();
            }

            private void Thread_ReadConnectionString()
            {
                // m_bContinue is checked once a second, so the loop ends up to one second after
                // Close.
                while (m_bContinue == true)
                {
                    m_strConnectionString = ReadConnectionString();

                    if (m_strConnectionString.Length > 0)
                    {
                        m_bIsReaded = true;
                    }

                    System.Threading.Thread.Sleep(1000);
                }
            }

            private string ReadConnectionString()
            {
                ZendeZa.clsXmlSearch XmlSearch = new ZendeZa.clsXmlSearch();

                string strConnectionString = XmlSearch.GetLastConnectionString();

                return strConnectionString;
            }

            /// <summary>
            /// The adapter opens and closes its own connection; any failure while filling, such as
            /// no reachable server or a bad query, returns false.
            /// </summary>
            private bool Select(string strSelect, ref DataTable dt, params SqlParameter[] parameters)
            {
                SqlDataAdapter sda = new SqlDataAdapter(strSelect, m_strConnectionString);

                try
                {
                    sda.SelectCommand.Parameters.AddRange(parameters);
                    sda.Fill(dt);
                    return true;
                }
                catch
                {
                    return false;
                }
            }

            /// <summary>
            /// Opens a new connection for each call and returns true once the statement runs,
            /// however many rows it affected.
            /// </summary>
            private bool Execut(string strExecute, params SqlParameter[] parameters)
            {
                try
                {
                    SqlCommand sqlcom = new SqlCommand();
                    sqlcom.Connection = new SqlConnection(m_strConnectionString);
                    sqlcom.Connection.Open();
                    sqlcom.CommandText = strExecute;
                    sqlcom.Parameters.AddRange(parameters);
                    sqlcom.ExecuteNonQuery();
                    sqlcom.Connection.Close();
                    return true;
                }
                catch
                {
                    return false;
                }
            }

            /// <summary>
            /// Upserts one value. It finds this machine's server id, then looks for a row with the
            /// same subject, card, index and data name, inserting one when none exists or updating
            /// the first match. It returns false before the connection string is read, on any query
            /// failure, or when no server row matches this machine.
            /// </summary>
            public bool WriteToSql(string strCard, string strIndex, string strSubjectName, string strDataName, string strDataValue, string strDataValueName)
            {
                if (m_bIsReaded == false)
                    return false;

                //获取RecoderServer的id
                string strSelectRecIdExpress = " select TF_Id from [dbo].[OfflineRecordServers] where ServerName=@ServerName ";
                DataTable dtRecid = new DataTable();

                if (Select(strSelectRecIdExpress, ref dtRecid, new SqlParameter("@ServerName", System.Environment.MachineName)))
                {
                    if (dtRecid.Rows.Count > 0)
                    {
                        //判断是否存在数据，是则需修改，否则添加
                        string strSelectExpress = " select TF_Id  from [dbo].[tblHW64Config]  where RecorderServerPointer=@RecId" +
                                                  " and SubjectName = @SubjectName " +
                                                  " and CardJumper= @CardJumper " +
                                                  " and IndexNum= @IndexNum " +
                                                  " and DataName = @DataName ";

                        DataTable dt = new DataTable();

                        if (Select(strSelectExpress, ref dt,
                                   new SqlParameter("@RecId", dtRecid.Rows[0][0].ToString().Trim()),
                                   new SqlParameter("@SubjectName", strSubjectName.Trim()),
                                   new SqlParameter("@CardJumper", strCard.Trim()),
                                   new SqlParameter("@IndexNum", strIndex.Trim()),
                                   new SqlParameter("@DataName", strDataName.Trim())))
                        {
                            // Example: the first timer save of a subject on card 0, index 1
                            // inserts its rows; each later save finds them and updates only
                            // DataValue and DataValueName.
                            if (dt.Rows.Count == 0)
                            {
                                string strInsertExpress = " insert into [dbo].[tblHW64Config]  (RecorderServerPointer, SubjectName, CardJumper, IndexNum, DataName, DataValue, DataValueName) " +
                                                          " values  (@RecId, @SubjectName, @CardJumper, " +
                                                                     "@IndexNum, @DataName, @DataValue, @DataValueName) ";

                                return Execut(strInsertExpress,
                                              new SqlParameter("@RecId", dtRecid.Rows[0][0].ToString().Trim()),
                                              new SqlParameter("@SubjectName", strSubjectName.Trim()),
                                              new SqlParameter("@CardJumper", strCard.Trim()),
                                              new SqlParameter("@IndexNum", strIndex.Trim()),
                                              new SqlParameter("@DataName", strDataName.Trim()),
                                              new SqlParameter("@DataValue", (strDataValue ?? "").Trim()),
                                              new SqlParameter("@DataValueName", (strDataValueName ?? "").Trim()));
                            }
                            else
                            {
                                // The update keeps the values untrimmed, while the insert trims
                                // them; both map null to an empty string.
                                string strUpdateExpress = " update [dbo].[tblHW64Config] " +
                                                              " set " +
                                                              " DataValue=@DataValue, DataValueName=@DataValueName " +
                                                              " where TF_Id=@TF_Id";

                                return Execut(strUpdateExpress,
                                              new SqlParameter("@DataValue", strDataValue ?? ""),
                                              new SqlParameter("@DataValueName", strDataValueName ?? ""),
                                              new SqlParameter("@TF_Id", dt.Rows[0][0].ToString()));
                            }
                        }
                    }
                }

                return false;
            }

            /// <summary>
            /// Appends to allConfig, without clearing it first, one SubjectModel per distinct
            /// subject, card and index of this machine, each filled with its data rows by a second
            /// query. Every select is ANDed into the result, so once one fails the flag stays
            /// false: later subjects are still added, but with empty data lists, and false is
            /// returned.
            /// </summary>
            public bool ReadFromSql(ref List<CConfigXmlModel.SubjectModel> allConfig)
            {
                if (m_bIsReaded == false)
                    return false;

                bool bSql_Execution_Success = true;

                string strSelectRecIdExpress = " select TF_Id from [dbo].[OfflineRecordServers] where ServerName=@ServerName ";
                DataTable dtRecid = new DataTable();

                bSql_Execution_Success &= Select(strSelectRecIdExpress, ref dtRecid, new SqlParameter("@ServerName", System.Environment.MachineName));

                if (bSql_Execution_Success)
                {
                    if (dtRecid.Rows.Count > 0)
                    {
                        // Grouping on the four key columns yields each subject once, however many
                        // data rows it has.
                        string strSelectExpress = " select RecorderServerPointer, subjectname, CardJumper, IndexNum " +
                                                  "  from [dbo].[tblHW64Config] " +
                                                  "  where RecorderServerPointer = @RecId " +
                                                  "  group by RecorderServerPointer, subjectname, CardJumper, IndexNum " +
                                                  "";
                        DataTable dt = new DataTable();
                        bSql_Execution_Success &= Select(strSelectExpress, ref dt, new SqlParameter("@RecId", dtRecid.Rows[0][0].ToString().Trim()));

                        if (bSql_Execution_Success)
                        {
                            for (int i = 0; i < dt.Rows.Count; i++)
                            {
                                CConfigXmlModel.SubjectModel subject = new CConfigXmlModel.SubjectModel();
                                subject.Name = dt.Rows[i]["subjectname"].ToString();
                                subject.CardJumper = dt.Rows[i]["CardJumper"].ToString();
                                subject.Index = dt.Rows[i]["IndexNum"].ToString();

                                string strSelectDataExpress = " select DataName, DataValue, DataValueName " +
                                                              "  from [dbo].[tblHW64Config] " +
                                                              "  where RecorderServerPointer=@RecId and " +
                                                              "        subjectname=@SubjectName and " +
                                                              "        CardJumper=@CardJumper and " +
                                                              "        IndexNum=@IndexNum " +
                                                              "";

                                DataTable dtData = new DataTable();
                                bSql_Execution_Success &= Select(strSelectDataExpress, ref dtData,
                                                                 new SqlParameter("@RecId", dt.Rows[i]["RecorderServerPointer"].ToString().Trim()),
                                                                 new SqlParameter("@SubjectName", dt.Rows[i]["subjectname"].ToString().Trim()),
                                                                 new SqlParameter("@CardJumper", dt.Rows[i]["CardJumper"].ToString().Trim()),
                                                                 new SqlParameter("@IndexNum", dt.Rows[i]["IndexNum"].ToString().Trim()));

                                if (bSql_Execution_Success)
                                {
                                    for (int k = 0; k < dtData.Rows.Count; k++)
                                    {
                                        CConfigXmlModel.DataModel data = new CConfigXmlModel.DataModel();
                                        // Values are trimmed on read, so padding kept by an update
                                        // is dropped when loading.
                                        data.Name = dtData.Rows[k]["DataName"].ToString().Trim();
                                        data.Value = dtData.Rows[k]["DataValue"].ToString().Trim();
                                        data.ValueName = dtData.Rows[k]["DataValueName"].ToString().Trim();
                                        subject.DataList.Add(data);
                                    }
                                }

                                allConfig.Add(subject);
                            }
                        }
                    }
                }
                return bSql_Execution_Success;
            }

            public bool ClearTable()
            {
                if (m_bIsReaded == false)
                    return false;

                // Deletes this machine's rows only, as the other queries read and write them.
                string strClearSql = " delete from [dbo].[tblHW64Config] where RecorderServerPointer in (select TF_Id from [dbo].[OfflineRecordServers] where ServerName=@ServerName) ";
                return Execut(strClearSql, new SqlParameter("@ServerName", System.Environment.MachineName));
            }

            /// <summary>
            /// Unlike the other public methods, it does not check m_bIsReaded; it returns true only
            /// when this machine's server id has at least one config row.
            /// </summary>
            public bool HasRow()
            {
                //获取RecoderServer的id
                string strSelectRecIdExpress = " select TF_Id from [dbo].[OfflineRecordServers] where ServerName=@ServerName ";
                DataTable dtRecid = new DataTable();

                if (Select(strSelectRecIdExpress, ref dtRecid, new SqlParameter("@ServerName", System.Environment.MachineName)))
                {
                    if (dtRecid.Rows.Count > 0)
                    {
                        //判断是否存在数据
                        string strSelectExpress = " select TF_Id from [dbo].[tblHW64Config] where RecorderServerPointer=@RecId ";

                        DataTable dt = new DataTable();

                        if (Select(strSelectExpress, ref dt, new SqlParameter("@RecId", dtRecid.Rows[0][0].ToString())))
                        {
                            return (dt.Rows.Count > 0);
                        }
                    }
                }
                return false;
            }

            /// <summary>
            /// Only stops the polling loop; the connection string and the readiness flag keep their
            /// values.
            /// </summary>
            public void Close()
            {
                m_bContinue = false;
            }
        }

        /// <summary>
        /// In-memory document. It is null until loaded from the file or created by the first stored
        /// WriteToXml call, and it is shared by the timer and the callers under the object lock.
        /// </summary>
        CConfigXmlModel.SubjectXmlDoc m_Xml = null;
        /// <summary>
        /// Field initializers run before the constructor body, so the file path is set and the SQL
        /// polling thread is already running when the constructor loads data.
        /// </summary>
        CConfigFile m_File = new CConfigFile();
        CConfigSql m_Sql = new CConfigSql();
        private System.Timers.Timer m_timerWritToFile = new System.Timers.Timer();

        public CConfig()
        {
            if (!m_File.ExistConfigFile())
            {
                m_File.CreateConfigFile();
            }

            // When SQL has no rows for this machine, m_Xml stays null.
            if (m_File.EmptyConfigFile())
            {
                // Seeds memory through WriteToXml, so CardStruct rows with card UInt64.MaxValue or
                // all-zero channel counts are not kept here either.
                LoadSql2Xml();
            }
            else
            {
                // If parsing fails, m_Xml stays null and the next stored WriteToXml starts a new
                // document.
                m_File.LoadFile2Xml(ref m_Xml);
            }

            // The first save happens one minute after construction. Close stops the timer without
            // a final save, so changes made after the last tick are not written.
            m_timerWritToFile.Interval = 60 * 1000;
            m_timerWritToFile.Elapsed += new ElapsedEventHandler(TimerWritToFile_Elapsed);
            m_timerWritToFile.Start();
        }

        /// <summary>
        /// Timer callbacks run on pool threads while WriteToXml may change m_Xml at the same time;
        /// the four methods that touch the lists are synchronized, so one waits for the other.
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        private void TimerWritToFile_Elapsed(object sender, ElapsedEventArgs e)
        {
            m_File.LoadXml2File(m_Xml);
            LoadXml2Sql();
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        public bool WriteToXml(string strSubjectName, UInt64 iCard, int iIndex, List<CDataStructure> listData)
        {
            try
            {
                // A CardStruct for card UInt64.MaxValue is accepted and ignored.
                if (strSubjectName == "CardStruct" && iCard == UInt64.MaxValue)
                    return true;

                // Starts true, so a CardStruct with none of the three channel-count names is also
                // treated as empty and is not stored.
                bool bClearXmlIfCard = true;
                if (strSubjectName == "CardStruct")
                {
                    for (int i = 0; i < listData.Count; i++)
                    {
                        if (listData[i].m_strName == "RdVoiceChNumbers" || listData[i].m_strName == "RdDataChNumbers" || listData[i].m_strName == "WrVoiceChNumbers")
                        {
                            // When every channel count is 0 the structure is judged empty,
                            // and the call reports success and stores nothing.
                            if (listData[i].m_strValue == "0")
                                bClearXmlIfCard &= true;
                            else
                                bClearXmlIfCard &= false;
                        }
                    }
                    if (bClearXmlIfCard)
                        return true;
                }

                bool bNeedAdd = false;
                if (m_Xml == null)
                {
                    m_Xml = new CConfigXmlModel.SubjectXmlDoc();
                    bNeedAdd = true;
                }
                else
                {
                    // Card and index are matched as decimal text; for example, card 5 and index 0
                    // match CardJumper 5 and Index 0.
                    var subject = m_Xml.SubjectList.FirstOrDefault(d => (d.Name == strSubjectName && d.CardJumper == iCard.ToString() && d.Index == iIndex.ToString()));

                    if (subject == null)
                        bNeedAdd = true;
                    else
                    {
                        //更改cardstruct时先判断是否需要清空xml
                        if (strSubjectName == "CardStruct")
                        {
                            List<CDataStructure> listOldData = new List<CDataStructure>();
                            // This thread already holds the object lock, and Monitor locks are
                            // re-entrant, so calling the synchronized ReadFromXml here does not
                            // block.
                            bool rr = ReadFromXml(strSubjectName, iCard, iIndex, ref listOldData);
                            if (rr)
                            {
                                // Old and new entries are paired by position, and a pair with the
                                // same name but a different value clears the whole document.
                                // Example: RdVoiceChNumbers stored as 4 and now given as 8 drops
                                // every subject, and the new CardStruct is then added alone.
                                bool bLM8Mode = true;
                                for (int i = 0; i < listOldData.Count; i++)
                                {
                                    if (listOldData[i].m_strName == listData[i].m_strName && listOldData[i].m_strValue != listData[i].m_strValue)
                                        bLM8Mode = false;
                                }
                                if (!bLM8Mode)
                                {
                                    m_Xml.SubjectList.Clear();
                                    bNeedAdd = true;
                                }
                            }
                        }

                        // Values are copied by position without comparing names; if the counts
                        // differ, the stored subject is left as it was and nothing is added.
                        if (subject.DataList.Count == listData.Count)
                        {
                            for (int i = 0; i < listData.Count; i++)
                            {
                                subject.DataList[i].Value = listData[i].m_strValue;
                                subject.DataList[i].ValueName = listData[i].m_strValueName;
                            }
                        }
                    }
                }

                // New subjects keep listData's order, which later positional updates and
                // comparisons rely on.
                if (bNeedAdd)
                {
                    CConfigXmlModel.SubjectModel subject = new CConfigXmlModel.SubjectModel();
                    subject.Name = strSubjectName;
                    subject.Index = iIndex.ToString();
                    subject.CardJumper = iCard.ToString();
                    for (int i = 0; i < listData.Count; i++)
                    {
                        CConfigXmlModel.DataModel data = new CConfigXmlModel.DataModel();
                        data.Name = listData[i].m_strName;
                        data.Value = listData[i].m_strValue;
                        data.ValueName = listData[i].m_strValueName;
                        subject.DataList.Add(data);
                    }
                    m_Xml.SubjectList.Add(subject);
                }

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        public bool ReadFromXml(string strSubjectName, UInt64 iCard, int iIndex, ref List<CDataStructure> listData)
        {
            if (m_Xml == null)
                return false;

            var subject = m_Xml.SubjectList.FirstOrDefault(d => (d.Name == strSubjectName && d.CardJumper == iCard.ToString() && d.Index == iIndex.ToString()));

            if (subject == null)
                return false;

            for (int i = 0; i < subject.DataList.Count; i++)
            {
                listData.Add(new CDataStructure(subject.DataList[i].Name, subject.DataList[i].Value, subject.DataList[i].ValueName));
            }

            return true;
        }

        /// <summary>
        /// Rebuilds the document from this machine's SQL rows and returns false when SQL has no
        /// rows or the read fails. CardJumper and Index are converted outside WriteToXml's try, so
        /// a non-numeric value raises to the caller.
        /// </summary>
        public bool LoadSql2Xml()
        {
            if (m_Sql.HasRow())
            {
                List<CConfigXmlModel.SubjectModel> allConfig = new List<CConfigXmlModel.SubjectModel>();
                bool bResult = m_Sql.ReadFromSql(ref allConfig);

                if (bResult)
                {
                    if (bResult)
                    {
                        foreach (CConfigXmlModel.SubjectModel subject in allConfig)
                        {
                            List<CDataStructure> listData = new List<CDataStructure>();
                            foreach (CConfigXmlModel.DataModel data in subject.DataList)
                            {
                                listData.Add(new CDataStructure(data.Name, data.Value, data.ValueName));
                            }

                            bResult &= WriteToXml(subject.Name, Convert.ToUInt64(subject.CardJumper), Convert.ToInt32(subject.Index), listData);
                        }
                    }
                }
                return bResult;
            }

            return false;

        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        public bool LoadXml2Sql()
        {
            bool bResult = true;
            foreach (CConfigXmlModel.SubjectModel subject in m_Xml.SubjectList)
            {
                foreach (CConfigXmlModel.DataModel data in subject.DataList)
                {
                    bResult &= m_Sql.WriteToSql(subject.CardJumper, subject.Index, subject.Name, data.Name, data.Value, data.ValueName);
                }
            }
            return bResult;
        }

        /// <summary>
        /// Removes this machine's rows from SQL; the file and the in-memory document are untouched.
        /// </summary>
        public bool ClearSql()
        {
            return m_Sql.ClearTable();
        }

        /// <summary>
        /// Stops the one-minute timer and the connection-string polling; nothing is written on the
        /// way out.
        /// </summary>
        public void Close()
        {
            m_timerWritToFile.Stop();
            m_Sql.Close();
        }
    }
}
