/*
 * Extends the shared database class with the queries this service needs. It reads serial and TCP
 * connection settings, seeds a new serial port with default settings and message formats, reads
 * channels and writes a Co into them, and searches the current month's call table for a call near
 * a given time. Port settings live in a general settings store, addressed by a fixed key plus the
 * port's id. The ports themselves are rows of CallCenterPhysicalLayer. Queries are built as SQL
 * text, and most string values are passed through SqlText first.
 */
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System;
using System.Globalization;
using System.Reflection;
using System.IO;

using DraleDor;
using BRADATEC;
using BRIREVEL;
using PELRAVELSerialPort;
using VelraTor;

namespace JalvoVex
{
    /// <summary>
    /// Derives from VelraTor.clsDatabase, which supplies the m_strConnectionString and clsChannel
    /// used throughout this class.
    /// </summary>
    public class clsDatabase : VelraTor.clsDatabase
    {

        /// <summary>
        /// Public helper for the CallCenterPhysicalLayer table. It keeps its own copy of the
        /// connection string.
        /// </summary>
        public clsCallCenterPhysicalLayer m_CallCenterPhysicalLayerMng;
        private clsGeneralSetting m_GeneralSettingMng;

        public clsDatabase(string strConnectionString)
            : base(strConnectionString)
        {
            m_CallCenterPhysicalLayerMng = new clsCallCenterPhysicalLayer(strConnectionString);
            m_GeneralSettingMng = new clsGeneralSetting(strConnectionString);
        }
        /// <summary>
        /// Doubles every single quote so the value can sit inside a quoted SQL literal, so it's
        /// becomes it''s. Null becomes an empty string.
        /// </summary>
        private static string SqlText(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }
        /// <summary>
        /// Fills the ref parameters from the port row and the settings store, logs them and always
        /// returns true. Each setting is read by a fixed key plus the port id. The read status goes
        /// into iRead, which every call overwrites and which is not inspected here. Handshake,
        /// parity and stop bits are logged by name only when they equal a known enum value; other
        /// values produce no log line.
        /// </summary>
        public bool GetSerialPortSettig(clsCallCenterPhysicalLayer.clsRow rSerialPort, ref int iIsActive, ref string strPortName, ref int iBaudRate, ref int iDataBit, ref int iHandShake, ref int iParity, ref int iStopBit, ref int iDtr, ref int iRts)
        {
            int iRead = 0;
         
            // The port name comes from a separate query by id rather than from the row's own Port
            // field.
            strPortName = m_CallCenterPhysicalLayerMng.GetPortName(rSerialPort.m_strId);


            // These keys are the same ones CheckAndAddPhysicalLayer seeds with defaults, so a key
            // changed in one place must be changed in the other.
            iIsActive = m_GeneralSettingMng.GetIntValue("f3ee8ae4-c905-4cce-89b7-a13f806b5d43", rSerialPort.m_strId, ref iRead);
            iBaudRate = m_GeneralSettingMng.GetIntValue("572be68c-e540-4f19-9555-ab310297a0b3", rSerialPort.m_strId, ref iRead);
            iDataBit = m_GeneralSettingMng.GetIntValue("7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72", rSerialPort.m_strId, ref iRead);
            iHandShake = m_GeneralSettingMng.GetIntValue("67589098-c9a5-449d-a22f-c956f387dd2c", rSerialPort.m_strId, ref iRead);
            iParity = m_GeneralSettingMng.GetIntValue("950939d4-da2b-41c0-9f68-56d6837cca45", rSerialPort.m_strId, ref iRead);
            iStopBit = m_GeneralSettingMng.GetIntValue("77e505f8-b8c3-4306-89be-f0dfff67d649", rSerialPort.m_strId, ref iRead);
            iDtr = m_GeneralSettingMng.GetIntValue("99f02f49-500d-4d2b-9a03-88d272b7e8f4", rSerialPort.m_strId, ref iRead);
            iRts = m_GeneralSettingMng.GetIntValue("464e5f23-b5ae-41f4-aa55-f6df71e8f149C", rSerialPort.m_strId, ref iRead);

            svrNorvivexCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Get Setting from Database", 1, 3);

            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  PortName : " + strPortName, 1, 3);
            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  BaudRate : " + iBaudRate.ToString(), 1, 3);
            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  DataBit : " + iDataBit.ToString(), 1, 3);
            switch (iHandShake)
            {
                case ((int)clsSerialPortPhysicalLayer.eHandshaking.None):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  HandShake  : None", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eHandshaking.RequestToSend):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  HandShake  : RequestToSend", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eHandshaking.RequestToSendXOnXOff):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  HandShake  : RequestToSendXOnXOff", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eHandshaking.XOnXOff):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  HandShake  : XOnXOff", 1, 3);
                    break;
            }
            switch (iParity)
            {

                case ((int)clsSerialPortPhysicalLayer.eParity.Even):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Parity  : Even", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eParity.Mark):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Parity  : Mark", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eParity.None):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Parity  : None", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eParity.Odd):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Parity  : Odd", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eParity.Space):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Parity  : Space", 1, 3);
                    break;
            }
            switch (iStopBit)
            {
                case ((int)clsSerialPortPhysicalLayer.eStopBits.None):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  StopBits  : None", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eStopBits.One):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  StopBits  : 1", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eStopBits.OnePointFive):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  StopBits  : 1.5", 1, 3);
                    break;
                case ((int)clsSerialPortPhysicalLayer.eStopBits.Two):
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  StopBits  : 2", 1, 3);
                    break;
            }
            return true;
        }
        /// <summary>
        /// Unlike the serial version, the address comes straight from the row's Port column. Only
        /// the active flag, port number and password are read from the settings store. It always
        /// returns true.
        /// </summary>
        public bool GetTcpIpSetting(clsCallCenterPhysicalLayer.clsRow rTcp, ref int iIsActive, ref string strIp, ref int iPortNumber, ref string strPassword)
        {
            int iRead = 0;

            strIp = rTcp.m_strPort;

            iIsActive      = m_GeneralSettingMng.GetIntValue("f878b3b0-d4c4-4ec4-9d56-3c521e2ee6d5", rTcp.m_strId, ref iRead); 
            iPortNumber    = m_GeneralSettingMng.GetIntValue("8550bf24-628a-424e-b763-570ff662b617", rTcp.m_strId, ref iRead);
            strPassword    = m_GeneralSettingMng.GetStrValue_WithoutEncription("164956ae-7302-496b-90b1-093defa2c551", rTcp.m_strId, ref iRead);

            svrNorvivexCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Get Setting from Database", 1, 3);

            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  IP : " + strIp, 1, 3);
            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Port : " + iPortNumber.ToString(), 1, 3);
            // The log shows only whether a password is set, masked as asterisks, never the value.
            svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("  Password : " + (string.IsNullOrEmpty(strPassword) ? "" : "******"), 1, 3);
            return true;
        }
        /// <summary>
        /// Returns the folder of the running assembly with a trailing backslash added when missing.
        /// An empty folder path comes back unchanged.
        /// </summary>
        string GetTarget()
        {
            string strTarget = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            if (strTarget.Length > 0)
            {
                if (!strTarget.EndsWith(@"\"))
                {
                    strTarget += @"\";
                }
            }
            return strTarget;
        }
        /// <summary>
        /// The folder is a NorvivexDB\year subfolder of the parent of the executable's folder, and
        /// it is created if missing. For example, C:\App\Bin\ gives C:\App\NorvivexDB\1402\ for
        /// year "1402".
        /// </summary>
        string GetDatabaseDirectory(string strYear)
        {
            // The trailing backslash is removed first so that LastIndexOf finds the separator
            // before the last folder name. For example, C:\App\Bin\ becomes C:\App\Bin and then
            // C:\App.
            string strPathThisFile = GetTarget();
            if (strPathThisFile.EndsWith(@"\"))
            {
                strPathThisFile = strPathThisFile.Substring(0, strPathThisFile.Length - 1);
            }

            string strParentFolder = strPathThisFile.Substring(0, strPathThisFile.LastIndexOf(@"\"));

            string strDbPath = strParentFolder + @"\TelsaDB\"+strYear+@"\";

            if (!Directory.Exists(strDbPath))
            {
                Directory.CreateDirectory(strDbPath);
            }
            return strDbPath;
        }

        /// <summary>
        /// Creates a serial port with id strId and its default settings when no serial port row for
        /// this machine has that id. An existing port is left as it is. It returns false only when
        /// an exception is thrown; the success results of the individual inserts do not affect the
        /// return value.
        /// </summary>
        public bool CheckAndAddPhysicalLayer(string strId)
        { 
            try
            {
                clsCallCenterPhysicalLayer.clsRow r = m_CallCenterPhysicalLayerMng.GetSerialPort().FirstOrDefault(d => (d.m_strId == strId));
                if (r == null)
                {
                    // Every default setting for the new port gets the same sequence number, one
                    // past what GetLastSequence returns for the baud-rate key.
                    int iFirstSequenceValue = m_GeneralSettingMng.GetLastSequence("572be68c-e540-4f19-9555-ab310297a0b3");

                    // The port row starts with an empty Port value. Insert also adds the port's
                    // default message formats.
                    m_CallCenterPhysicalLayerMng.Insert(strId, "SerialPort", "");
                    // Defaults written: inactive (0), 19200 baud, 8 data bits, RTS with XON/XOFF
                    // handshaking, no parity, one stop bit, and DTR and RTS off.
                    m_GeneralSettingMng.NewIntSetting("f3ee8ae4-c905-4cce-89b7-a13f806b5d43", 0, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("572be68c-e540-4f19-9555-ab310297a0b3", 19200, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72", 8, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("67589098-c9a5-449d-a22f-c956f387dd2c", (int)clsSerialPortPhysicalLayer.eHandshaking.RequestToSendXOnXOff, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("950939d4-da2b-41c0-9f68-56d6837cca45", (int)clsSerialPortPhysicalLayer.eParity.None, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("77e505f8-b8c3-4306-89be-f0dfff67d649", (int)clsSerialPortPhysicalLayer.eStopBits.One, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("99f02f49-500d-4d2b-9a03-88d272b7e8f4", (int)clsSerialPort.eOnOff.Off, strId, iFirstSequenceValue + 1);
                    m_GeneralSettingMng.NewIntSetting("464e5f23-b5ae-41f4-aa55-f6df71e8f149C", (int)clsSerialPort.eOnOff.Off, strId, iFirstSequenceValue + 1);
                }
                return true;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Finds the port whose Port column equals strName and returns its TF_Id. It returns an
        /// empty string when no row matches or the query fails. With several matches, the first row
        /// returned is used.
        /// </summary>
        public string GetPhysicalLayerId(string strName)
        {
            DataTable dt = new DataTable();
            string strCommandText = "select TF_Id from CallCenterPhysicalLayer where Port='" + SqlText(strName) + "'";
            string strErrorMessage = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strCommandText, ref dt, ref strErrorMessage))
            {
                if (dt.Rows.Count > 0)
                {
                    return dt.Rows[0]["TF_Id"].ToString();
                }
            }
            else
            {
                svrNorvivexCallCenterPhsicalLayer.m_Log.AddExceptionLog(strErrorMessage, 1, 3);
            }
            return "";
        }

        /// <summary>
        /// Reads the first CallCenterPhysicalLayer row for any computer. When a row exists it sets
        /// the outputs and returns the query's success flag. Otherwise it returns false and leaves
        /// the outputs untouched; a failed query ends up here too, because the table stays empty.
        /// </summary>
        public bool GetFirstPhysicalLayer(ref string strId, ref string strPortType, ref string strPort)
        {
            string strSqlText= "select * from [dbo].[CallCenterPhysicalLayer]";
            string strErrorMessage = "";
            DataTable dt = new DataTable();

            bool bRet = clsGeneralTools.FillDataTable(m_strConnectionString, strSqlText, ref dt, ref strErrorMessage);
            try
            {
                if (dt.Rows.Count > 0)
                {
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("Get First PhysicalLayer, Row > 0", 1, 3);
                    strId = dt.Rows[0]["TF_Id"].ToString();
                    strPortType = dt.Rows[0]["PortType"].ToString();
                    strPort = dt.Rows[0]["Port"].ToString();
                    return bRet;
                }
                else
                {
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddReportLog("Get First PhysicalLayer, Row = 0", 1, 3);
                    return false;
                }
            }
            catch (Exception ex)
            {
                svrNorvivexCallCenterPhsicalLayer.m_Log.AddExceptionLog(ex.Message, 1, 3);
                return false;
            }
        }
        /// <summary>
        /// Maps every OfflineChannel row to a channel object and turns a NULL CallCenterCo into an
        /// empty string, which is how the worker recognises an unassigned channel. A failed query
        /// returns an empty list. A NULL in any of the three id columns makes Convert.ToInt32
        /// throw.
        /// </summary>
        public List<VelraTor.clsDatabase.clsChannel> GetChannels()
        {
            List<clsChannel> l = new List<clsChannel>();
            string strSql = "select * from [dbo].[OfflineChannel]";
            string strErr = "";
            DataTable dt = new DataTable();
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dt, ref strErr))
            {
                l = dt.AsEnumerable().Select(rw => new clsChannel()
                {
                    m_strTf_Id = rw["TF_Id"].ToString(),
                    m_strCallCenterCo = rw["CallCenterCo"] == DBNull.Value ? "" : rw["CallCenterCo"].ToString(),
                    m_iRecordServerId = Convert.ToInt32(rw["RecordServerID"]),
                    m_iCardId = Convert.ToInt32(rw["CardID"]),
                    m_iChannelId = Convert.ToInt32(rw["ChannelID"])
                }).ToList();
            }
            return l;
        }
        /// <summary>
        /// Writes only the Co of the row with this channel's TF_Id and returns the command's
        /// success flag. The channel's other fields are not written back.
        /// </summary>
        public bool UpdateChannel(clsChannel ch)
        {
            string strSql = "update [dbo].[OfflineChannel] set CallCenterCo = '" + SqlText(ch.m_strCallCenterCo) +  "' where TF_Id='" + SqlText(ch.m_strTf_Id) + "'";
            string strErr = "";
            return  clsGeneralTools.ExecuteCommand(m_strConnectionString, strSql, ref strErr);
        }
        /// <summary>
        /// The call table is chosen by the Persian-calendar year and month of the current clock.
        /// For example, year 1403 month 2 gives OfflineCallInfo_140302. So a search always looks in
        /// the table for the month in which it runs.
        /// </summary>
        private string GetCurrentCallInfoTableName()
        {
            PersianCalendar p = new PersianCalendar();
            string strYear = (p.GetYear(DateTime.Now)).ToString("0000");
            string strMon = (p.GetMonth(DateTime.Now)).ToString("00");
            return ("OfflineCallInfo_" + strYear + strMon );
        }
        /// <summary>
        /// Searches the current month's call table for calls of the given direction whose number
        /// columns contain strCall. A matching call must start within 30 minutes either side of
        /// strTime on today's date. The outputs are set only when exactly one row matches; zero or
        /// several rows still return true with the outputs unchanged. False is returned when
        /// strTime is not six characters, the query fails or an exception is thrown.
        /// </summary>
        public bool SearchInCallInfo(ref int iRecordServer, ref int iCardId, ref int iChannelId, string strCall,  bool bIncomming, string strDate, string strTime)
        {
            try
            {
                if (strTime.Length == 6)
                {
                    int iHour = Convert.ToInt32(strTime.Substring(0, 2));
                    int iMin = Convert.ToInt32(strTime.Substring(2, 2));
                    int iSec = Convert.ToInt32(strTime.Substring(4, 2));

                    // Today's date is combined with the message time. An out-of-range part such as
                    // hour 25 throws, and the method then returns false.
                    DateTime dtCurr = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, iHour, iMin, iSec);
                    DateTime dtStart = dtCurr - new TimeSpan(0, 30, 0); //30 min back
                    DateTime dtEnd = dtCurr + new TimeSpan(0, 30, 0); //30 min forward
                    // Both bounds are packed as yyyyMMddHHmmss numbers for comparison with
                    // GregorianStartSaveDateTime, and both ends are excluded. For 14:30:00 the
                    // window runs from today's 140000 to 150000; for 00:10:00 the start falls on
                    // the previous day at 234000. The long literal keeps the year term from
                    // overflowing int.
                    long iStart = dtStart.Year * 10000000000 + dtStart.Month * 100000000 + dtStart.Day * 1000000 + dtStart.Hour * 10000 + dtStart.Minute * 100 + dtStart.Second;
                    long iEnd = dtEnd.Year * 10000000000 + dtEnd.Month * 100000000 + dtEnd.Day * 1000000 + dtEnd.Hour * 10000 + dtEnd.Minute * 100 + dtEnd.Second;

                    string strSqlCall = SqlText(strCall);

                    string strSql = string.Format("select [RecordServerID], [CardID], [ChannelID] " +
                                       "" + 
                                        "from [dbo].[{0}] " +
                                        "where GregorianStartSaveDateTime < {1} " +
                                        "and GregorianStartSaveDateTime > {2} " +
                                        "and ", GetCurrentCallInfoTableName(),iEnd, iStart);

                    // The number is matched as a substring, so a short number can match several
                    // calls and leave the outputs unset.
                    if (bIncomming)
                    {
                        strSql += " CallType ='Incoming_Call' and  (CallerID like '%" + strSqlCall +  "%' or PRICallerID like '%" + strSqlCall + "%' or OfflineCid like '%" + strSqlCall +  "%')";
                    }
                    else
                    {
                        strSql += " CallType ='Outgoing_Call' and (PalsNumber like '%" + strSqlCall + "%' or CallNumbers like '%" + strSqlCall +  "%' or PRINumber like '%" + strSqlCall +  "%' or OfflineTone like '%" + strSqlCall +  "%')";
                    }

                    string strErr = "";
                    DataTable dt = new DataTable();
                    if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dt, ref strErr))
                    {
                        if (dt.Rows.Count == 1)
                        {
                            iRecordServer  = Convert.ToInt32(dt.Rows[0]["RecordServerID"]);
                            iCardId = Convert.ToInt32(dt.Rows[0]["CardID"]);
                            iChannelId = Convert.ToInt32(dt.Rows[0]["ChannelID"]);
                        }
                        return true;
                    }
                }
            }
            catch 
            {
            }
            return false;
        }

        /// <summary>
        /// Wraps the CallCenterPhysicalLayer table. Each row is one port, with an id, a type of
        /// SerialPort or TcpIp, and a Port value that holds the port name or, for TCP, the address.
        /// </summary>
        public class clsCallCenterPhysicalLayer
        {
            public class clsRow
            {
                public const string m_cType_SerialPort = "SerialPort";
                public const string m_cType_TcpIp = "TcpIp";
                public string m_strId;
                public string m_strType;
                public string m_strPort;

                /// <summary>
                /// Copies TF_Id, PortType and Port from a result row, so the query must return all
                /// three columns.
                /// </summary>
                public clsRow(DataRow r)
                {
                    m_strId = r["TF_Id"].ToString();
                    m_strType = r["PortType"].ToString();
                    m_strPort = r["Port"].ToString();
                }
            }
            private string m_strConnectionString = "";
            public clsCallCenterPhysicalLayer(string strConnectionString)
            {
                m_strConnectionString = strConnectionString;
            }

            /// <summary>
            /// Lists this computer's SerialPort rows by comparing ComputerName with the machine
            /// name through LIKE. If the query fails it logs the error and returns an empty list.
            /// </summary>
            public List<clsRow> GetSerialPort()
            {
                List<clsRow> l = new List<clsRow>();

                DataTable dtRow = new DataTable();
                string strSql = "select * from CallCenterPhysicalLayer where ComputerName like '" + Environment.MachineName + "' and PortType='SerialPort'";
                string strErr = "";
                if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dtRow, ref strErr))
                {
                    l = dtRow.Rows.OfType<DataRow>().Select(d => new clsRow(d)).ToList();
                }
                else
                {
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddExceptionLog(strErr, 1, 3);
                }
                return l;
            }
            /// <summary>
            /// Same as GetSerialPort, but returns this computer's TcpIp rows.
            /// </summary>
            public List<clsRow> GetTcp()
            {
                List<clsRow> l = new List<clsRow>();

                DataTable dtRow = new DataTable();
                string strSql = "select * from CallCenterPhysicalLayer where ComputerName like '" + Environment.MachineName + "' and PortType='TcpIp'";
                string strErr = "";
                if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dtRow, ref strErr))
                {
                    l = dtRow.Rows.OfType<DataRow>().Select(d => new clsRow(d)).ToList();
                }
                else
                {
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddExceptionLog(strErr, 1, 3);
                }
                return l;
            }

            /// <summary>
            /// Inserts the port row and then its default formats. The result is true only if every
            /// insert succeeded. A failed port insert does not stop the format inserts.
            /// </summary>
            public bool Insert(string strId, string strType, string strPort)
            {
                bool bRet = true;
                string strErr = "";
                string comText = "insert into CallCenterPhysicalLayer (TF_Id, PortType, Port) values ('" + SqlText(strId) + "', '" + SqlText(strType) + "', '" + SqlText(strPort) + "')";
                bRet &= clsGeneralTools.ExecuteCommand(m_strConnectionString, comText, ref strErr);

                bRet &= NewDecoder(strId);
                return bRet;
            }
            /// <summary>
            /// Adds four format rows, each with a new GUID id and linked to the port through
            /// PhysicalLayerId. The incoming-call pattern is stored with iDirection 0 and the
            /// internal and outgoing ones with 1, the same values the Co worker uses to tell
            /// incoming calls from others. Returns true only if all four inserts succeed.
            /// </summary>
            private bool NewDecoder(string strPhysicalLayerId)
            {
                bool bRet = true;
                string strErr = "";
                string strSqlPhysicalLayerId = SqlText(strPhysicalLayerId);
                string comText = "insert into CallCenterFormat " +
                                     " (TF_Id,   chPatternName,   chPatternKey,   chRowSpliter,   PhysicalLayerId) " +
                                     "values " +
                                     " ('" + clsGeneralTools.CreateGuid() + "',   'No Important Row',   'ALM,---,Date',   ' ',   '" + strSqlPhysicalLayerId + "')";

                bRet &= clsGeneralTools.ExecuteCommand(m_strConnectionString, comText, ref strErr);

                comText = "insert into CallCenterFormat " +
                            " (TF_Id,   chPatternName,   chPatternKey,   chPatternFormat,   chFilter,   chTransfer,   chInternal,   chIsNotAnswer,   chRowSpliter,   iDirection,   PhysicalLayerId) " +
                            "values " +
                            " ('" + clsGeneralTools.CreateGuid() + "',   'IsInternal',   'EXT',   ':DATE_ymd:,:TIME_S:,:EXT:,:CALLNUM:',   'EXT',   'TR',   'EXT',   'NA',   ' ',   1,   '" + strSqlPhysicalLayerId + "')";

                bRet &= clsGeneralTools.ExecuteCommand(m_strConnectionString, comText, ref strErr);

                comText = "insert into CallCenterFormat " +
                            " (TF_Id,   chPatternName,   chPatternKey,   chPatternFormat,   chFilter,   chTransfer,   chInternal,   chIsNotAnswer,   chRowSpliter,   iDirection,   PhysicalLayerId) " +
                            "values " +
                            " ('" + clsGeneralTools.CreateGuid() + "',   'IncamingCall',   '<I>',   ':DATE_ymd:,:TIME_S:,:EXT:,:CO:,:CALLERID:,:RING:,:DURATION:,:NI:',   '<I>,<D>',   'TR',   'EXT',   'NA',   ' ',   0,   '" + strSqlPhysicalLayerId + "')";

                bRet &= clsGeneralTools.ExecuteCommand(m_strConnectionString, comText, ref strErr);

                comText = "insert into CallCenterFormat " +
                            " (TF_Id,   chPatternName,   chPatternFormat,   chTransfer,   chInternal,   chIsNotAnswer,   chRowSpliter,   iDirection,   PhysicalLayerId) " +
                            "values " +
                            " ('" + clsGeneralTools.CreateGuid() + "',   'OutgoingCall',   ':DATE_ymd:,:TIME_S:,:EXT:,:CO:,:CALLNUM:,:DURATION:,:NI:',   'TR',   'EXT',   'NA',   ' ',   1,   '" + strSqlPhysicalLayerId + "')";

                bRet &= clsGeneralTools.ExecuteCommand(m_strConnectionString, comText, ref strErr);

                return bRet;
            }
            /// <summary>
            /// Returns the Port value for an id, or an empty string when the id is unknown or the
            /// query fails. A failed query is also logged.
            /// </summary>
            public string GetPortName(string strId)
            {
                DataTable dt = new DataTable();
                string strCommandText = "select Port from CallCenterPhysicalLayer where TF_Id='" + SqlText(strId) +"'";
                string strErrorMessage = "";
                if (clsGeneralTools.FillDataTable(m_strConnectionString, strCommandText, ref dt, ref strErrorMessage))
                {
                    if (dt.Rows.Count > 0)
                    {
                        return dt.Rows[0]["Port"].ToString();
                    }
                }
                else
                {
                    svrNorvivexCallCenterPhsicalLayer.m_Log.AddExceptionLog(strErrorMessage, 1, 3);
                }
                return "";
            }
        }
    }
}
