/*
 * Builds, fills, empties and removes horizontal tables for unlimited commands: table and column
 * metadata is kept in TF through clsTFTools, and the real tables and rows live in SQL. Public
 * starters run each job on a new thread, where a th_ method opens and closes the optional report
 * form around a thJob_ method. The thJob_ methods call recursive Job_ methods that walk child
 * commands found by FindDetailOfRelation with fixed relation ids. Data entry and delete rebuild
 * table and column names with the same Create*Name helpers used at creation, so both sides must
 * agree on naming. The combined job creates TF metadata, then SQL tables, then rows; the combined
 * delete runs in the reverse order.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;

namespace TFHorizontalTable
{
    /// <summary>
    /// The jobs share m_TFMng, m_strConnectionString, m_frmReport and m_iLogCounter. Starting two
    /// jobs at once runs them on separate threads that update the same counter and report to the
    /// same form.
    /// </summary>
    public class clsMain
    {
        #region i.Declaration
        /// <summary>
        /// Kinds of log message; clsMain_m_eventLog maps each of the three onto the matching
        /// frmWaitAndReport report kind.
        /// </summary>
        private enum eLogType : int { Success = 0, Error = 1, Warnning = 2 }
        /// <summary>
        /// Signature of m_eventLog; handlers get the message kind and its text.
        /// </summary>
        private delegate void delLog(eLogType e, string strLog);

        public const string m_cHZTableNodeId = "f74db181-432d-4e87-99c2-9749cc501a50";

        /// <summary>
        /// Prefix that matches the start of every non-empty name returned by CreateTableName, which
        /// writes it as part of its own string literals.
        /// </summary>
        public const string m_cTableHeader = "HZTbl_";

        /// <summary>
        /// Stored valid data table names are this prefix plus the relation data, for example
        /// "HZValidDataTbl_Color"; the UI prefix below gives "ValidData_Color".
        /// </summary>
        public const string m_cValidDataTableHeader = "HZValidDataTbl_";
        /// <summary>
        /// The UI form also names foreign key columns:
        /// CreateFKColumnName(CreateValidDataTableNameUI("Color")) gives "FK_ValidData_Color", the
        /// column that holds a row's link into the valid data table.
        /// </summary>
        public const string m_cValidDataTableUIHeader = "ValidData_";

        /// <summary>
        /// Prefix of type 1 relational table names, for example "HZRelationalTbl_Friend".
        /// CreateRelationTableNameType2Interface also uses this prefix but puts the referenced
        /// table name in between, giving "HZRelationalTbl_Person_Friend".
        /// </summary>
        public const string m_cRelationalTableHeader1 = "HZRelationalTbl_";

        /// <summary>
        /// The three type 2 prefixes name the master, detail and master-detail tables built for one
        /// type 2 relation; with relation data "Team" they give "HZRelationalTblAsMaster_Team",
        /// "HZRelationalTblAsDetail_Team" and "HZRelationalTblMasterDetail_Team".
        /// </summary>
        public const string m_cRelationalTableHeader2AsMaster = "HZRelationalTblAsMaster_";
        public const string m_cRelationalTableHeader2AsDetail = "HZRelationalTblAsDetail_";
        public const string m_cRelationalTableHeader2Relation = "HZRelationalTblMasterDetail_";
        public const string m_cRelationalTableHeader2Interface = "HZRelationalTbl_";

        /// <summary>
        /// Fixed column names of horizontal tables. The data entry SQL writes [TF_Id],
        /// [TelsaFrameWorkId], [Data] and [Order] as literals, so changing these constants does not
        /// change those statements.
        /// </summary>
        public const string m_cPKColumn = "TF_Id";
        public const string m_cColName1 = "TelsaFrameWorkId";
        public const string m_cColName2 = "Data";
        public const string m_cColName3 = "Order";

        /// <summary>
        /// A property column is stored as "WithProperty_" plus the property data and shown as "Is"
        /// plus the same data, so property "Red" gives "WithProperty_Red" and "IsRed".
        /// </summary>
        public const string m_cWithPropertyColumnHeader = "WithProperty_";
        public const string m_cWithPropertyColumnUIHeader = "Is";

        /// <summary>
        /// A single relation column is stored as "WithRelation_" plus the relation data;
        /// CreateWithSingleRelationColumnNameUI returns the bare relation data and does not read
        /// the UI header below.
        /// </summary>
        public const string m_cWithSingleRelationHeader = "WithRelation_";
        public const string m_cWithSingleRelationUIHeader = "";

        /// <summary>
        /// Every foreign key column name starts with this prefix followed by the UI name of the
        /// referenced table.
        /// </summary>
        public const string m_cFKColumnHeader = "FK_";

        /// <summary>
        /// Type 1 link tables and type 2 master-detail tables append these suffixes to their two FK
        /// column names, for example "FK_Person_AsMaster" and "FK_Team_Detail_AsDetail".
        /// </summary>
        public const string m_cFKRelationalTableAsMaster = "_AsMaster";
        public const string m_cFKRelationalTableAsDetail = "_AsDetail";

        /// <summary>
        /// Name of the value column in type 2 interface tables, used both as the stored name and as
        /// the UI name.
        /// </summary>
        public const string m_cRelationalTableAsValue2 = "Value";

        /// <summary>
        /// Connection used for TF metadata queries, the row inserts, updates and deletes, and SQL
        /// table work unless a site job passes its own connection.
        /// </summary>
        private string m_strConnectionString = "";

        /// <summary>
        /// Fixed at construction; decides whether m_frmReport exists at all.
        /// </summary>
        private bool m_bShowReportingForm;
        /// <summary>
        /// Null when the report form is off; the th_ methods reach it through ?. so jobs still run
        /// without it.
        /// </summary>
        private TFUITools.frmWaitAndReport m_frmReport;

        /// <summary>
        /// Gateway to TF metadata: node data, relations, table and column records. Every metadata
        /// read and write in this class goes through it.
        /// </summary>
        private clsTFTools m_TFMng;

        /// <summary>
        /// Has a handler only when the report form is shown, so with the form off RaisedLog sends
        /// messages nowhere.
        /// </summary>
        private event delLog m_eventLog;
        /// <summary>
        /// Raises m_eventLog when it has a handler and does nothing otherwise; every success and
        /// error message in the class passes through here.
        /// </summary>
        private void RaisedLog(eLogType e, string strLog)
        {
            if (m_eventLog != null) m_eventLog(e, strLog);
        }

        /// <summary>
        /// Event handler attached in the constructor; it is called on whatever thread raised the
        /// log, which for the jobs is the job thread.
        /// </summary>
        private void clsMain_m_eventLog(eLogType e, string strLog)
        {
            switch (e)
            {
                case eLogType.Error: m_frmReport.AddItemToListView(TFUITools.frmWaitAndReport.eReport.Error, strLog); break;
                case eLogType.Success: m_frmReport.AddItemToListView(TFUITools.frmWaitAndReport.eReport.Success, strLog); break;
                case eLogType.Warnning: m_frmReport.AddItemToListView(TFUITools.frmWaitAndReport.eReport.Warnning, strLog); break;
                default: break;
            }
        }

        /// <summary>
        /// Running count shown in success messages. Callers increment it and then print the value
        /// minus one, so right after a reset to 1 the first message reads "1 table is inserted in
        /// TF" and the counter holds 2. Each thJob_ method resets it to 1.
        /// </summary>
        private int m_iLogCounter = 1;

        #endregion

        #region ii.Constructer
        /// <summary>
        /// Stores the connection string, creates the clsTFTools gateway on the same connection and,
        /// when asked, opens the report form and wires logging to it.
        /// </summary>
        public clsMain(string strConnectionString, bool bShowReportingForm)
        {
            m_bShowReportingForm = bShowReportingForm;
            m_strConnectionString = strConnectionString;
            m_TFMng = new clsTFTools(strConnectionString);
            // Every job thread reports to this form when it is shown. Without bShowReportingForm
            // it stays null and the jobs run without a report.
            if (m_bShowReportingForm)
            {
                m_frmReport = new TFUITools.frmWaitAndReport();
                m_eventLog += new delLog(clsMain_m_eventLog);
                m_frmReport.Show();
            }
        }
        /// <summary>
        /// Finalizer: runs on the garbage collector's finalizer thread and closes the report form
        /// only when one was created.
        /// </summary>
        ~clsMain()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Close();
            }
        }
        #endregion

        #region iii.General Tools For Hz table

        /// <summary>
        /// Reads the command's stored text from its node in TF and decodes it into command type,
        /// two ids and their names; the four empty strings are passed as DecodeCommand's remaining
        /// arguments.
        /// </summary>
        private clsUnlimitedCommand.clsDecodedUnlimitedCommandString GetCommand(string strUnlimitedCommandId)
        {
            string strCommand = m_TFMng.GetData(strUnlimitedCommandId);
            return clsUnlimitedCommand.DecodeCommand(strCommand, "", "", "", "");
        }

        /// <summary>
        /// Runs a command against a list of relative nodes. An id slot holding "R" is filled with
        /// each relative's id; with both slots "R" every ordered pair is tried, so 3 relatives give
        /// 9 inputs, including each node paired with itself. The results are merged with
        /// listComparer so rows are not repeated.
        /// </summary>
        private List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> ExecuteUnlimitedCommand_(ref clsUnlimitedCommand.clsDecodedUnlimitedCommandString c, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelative)
        {
            DraleDor.clsListComparer listComparer = new DraleDor.clsListComparer();
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> result = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
            // inputs is never cleared inside the loops, so each ExecuteCommand call receives every
            // input added so far; the Union with listComparer keeps rows returned by earlier calls
            // from being added twice.
            Collection<ZennoLin.sTelsaFrameWorkInputs> inputs = new Collection<ZennoLin.sTelsaFrameWorkInputs>();
            // With an "R" slot and an empty listRelative the loops never run and the result is an
            // empty list.
            if (c.m_strId1 == "R" &&  c.m_strId2 == "R")
            {
                for (int i = 0; i < listRelative.Count; i++)
                {
                    for (int j = 0; j < listRelative.Count; j++)
                    {
                        inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, listRelative[i].m_strId, listRelative[j].m_strId));
                        result = result.Union(m_TFMng.ExecuteCommand(inputs), listComparer).ToList();
                    }
                }
            }
            else if (c.m_strId1 == "R" && c.m_strId2 != "R")
            {
                for (int i = 0; i < listRelative.Count; i++)
                {
                    inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, listRelative[i].m_strId, c.m_strId2));
                    result = result.Union(m_TFMng.ExecuteCommand(inputs), listComparer).ToList();
                }
            }
            else if (c.m_strId1 != "R" && c.m_strId2 == "R")
            {
                for (int i = 0; i < listRelative.Count; i++)
                {
                    inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, c.m_strId1, listRelative[i].m_strId));
                    result = result.Union(m_TFMng.ExecuteCommand(inputs), listComparer).ToList();
                }
            }
            else
            {
                // Neither slot is "R": listRelative is ignored and the command runs once with its
                // own two ids.
                inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, c.m_strId1, c.m_strId2));
                result = m_TFMng.ExecuteCommand(inputs);
            }
            return result;
        }

        /// <summary>
        /// Single-relative form used by data entry: every "R" slot is replaced by strRelativeId, so
        /// with both slots "R" the node is paired with itself. Top-level data entry passes "" here.
        /// </summary>
        private List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> ExecuteUnlimitedCommand_(ref clsUnlimitedCommand.clsDecodedUnlimitedCommandString c, string strRelativeId)
        {
            Collection<ZennoLin.sTelsaFrameWorkInputs> inputs = new Collection<ZennoLin.sTelsaFrameWorkInputs>();
            if (c.m_strId1 == "R" && c.m_strId2 == "R")
            {
                inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, strRelativeId, strRelativeId));
                return m_TFMng.ExecuteCommand(inputs);
            }
            else if (c.m_strId1 == "R" && c.m_strId2 != "R")
            {
                inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, strRelativeId, c.m_strId2));
                return m_TFMng.ExecuteCommand(inputs);
            }
            else if (c.m_strId1 != "R" && c.m_strId2 == "R")
            {
                inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, c.m_strId1, strRelativeId));
                return m_TFMng.ExecuteCommand(inputs);
            }
            else
            {
                inputs.Add(new ZennoLin.sTelsaFrameWorkInputs(c.m_eCommand, c.m_strId1, c.m_strId2));
                return m_TFMng.ExecuteCommand(inputs);
            }
        }

        /// <summary>
        /// Returns the base node of a command: the first id and its name for most command types,
        /// the second id and name for eMasterOfRelation and eDetailOfRelation. Any other command
        /// type leaves both ref values as they were, so callers start them at "".
        /// </summary>
        private void GetBaseOfCommand(ref string strId, ref string strData, clsUnlimitedCommand.clsDecodedUnlimitedCommandString command)
        {
            switch (command.m_eCommand)
            {
                case ZennoLin.eCommandType.eVirtual: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eVirtualGreen: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eVirtualGold: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eVirtuals: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eVirtualsGreen: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eVirtualsGold: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eMain: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eMains: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eMaster: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eDetail: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eProperty: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eWithProperty: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eRelationAsMaster: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eRelationAsDetail: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eInRelationAsManster: strData = command.m_strId1Name; strId = command.m_strId1; break;
                case ZennoLin.eCommandType.eInRelationAsDetail: strData = command.m_strId1Name; strId = command.m_strId1; break;
                // For these two types the table is named after the second id, in step with
                // CreateTableName, which also uses m_strId2Name for them.
                case ZennoLin.eCommandType.eMasterOfRelation: strData = command.m_strId2Name; strId = command.m_strId2; break;
                case ZennoLin.eCommandType.eDetailOfRelation: strData = command.m_strId2Name; strId = command.m_strId2; break;
            }
        }

        /// <summary>
        /// "Red" gives "WithProperty_Red"; this stored name is what UpdateWithPropertyColumn and
        /// the type 2 row inserts write into.
        /// </summary>
        private string CreateWithPropertyColumnName(string strPropertyData)
        {
            return m_cWithPropertyColumnHeader + strPropertyData;
        }


        /// <summary>
        /// "Red" gives "IsRed", the name shown for the column in TF.
        /// </summary>
        private string CreateWithPropertyColumnNameUI(string strPropertyData)
        {
            return m_cWithPropertyColumnUIHeader + strPropertyData;
        }

        /// <summary>
        /// "Owner" gives "WithRelation_Owner", the column that UpdateWithRelationColumn fills with
        /// the related node's data.
        /// </summary>
        private string CreateWithSingleRelationColumnName(string strRelationData)
        {
            return m_cWithSingleRelationHeader + strRelationData;
        }

        /// <summary>
        /// The UI name is the bare relation data, with null mapped to "".
        /// </summary>
        private string CreateWithSingleRelationColumnNameUI(string strRelationData)
        {
            return strRelationData == null ? "" : strRelationData;
        }

        /// <summary>
        /// Stored and UI names of the interface Value column are the same constant.
        /// </summary>
        private string CreateValueColumnName()
        {
            return m_cRelationalTableAsValue2;
        }


        private string CreateValueColumnNameUI()
        {
            return m_cRelationalTableAsValue2;
        }

        /// <summary>
        /// Builds an FK column name from a UI table name: "ValidData_Color" gives
        /// "FK_ValidData_Color". Callers add "_AsMaster" or "_AsDetail" themselves when needed.
        /// </summary>
        private string CreateFKColumnName(string strRefTableNameUI)
        {
            return m_cFKColumnHeader + strRefTableNameUI;
        }


        /// <summary>
        /// Stored horizontal table name from command type plus base node name, for example eMain
        /// with m_strId1Name "Person" gives "HZTbl_Main_Person". An unknown command type gives "",
        /// and CheckTableInTF is then asked about an empty name.
        /// </summary>
        private string CreateTableName(clsUnlimitedCommand.clsDecodedUnlimitedCommandString command)
        {
            switch (command.m_eCommand)
            {
                case ZennoLin.eCommandType.eVirtual: return "HZTbl_Virtual_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eVirtualGold: return "HZTbl_VirtualGold_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eVirtualGreen: return "HZTbl_VirtualGreen_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eVirtuals: return "HZTbl_Virtuals_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eVirtualsGold: return "HZTbl_VirtualsGold_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eVirtualsGreen: return "HZTbl_VirtualsGreen_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eMain: return "HZTbl_Main_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eMains: return "HZTbl_Mains_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eMaster: return "HZTbl_Master_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eDetail: return "HZTbl_Detail_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eProperty: return "HZTbl_Property_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eWithProperty: return "HZTbl_WithProperty_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eRelationAsMaster: return "HZTbl_RelationAsMaster_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eRelationAsDetail: return "HZTbl_RelationAsDetail_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eInRelationAsManster: return "HZTbl_InRelationAsMaster_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eInRelationAsDetail: return "HZTbl_InRelationAsDetail_" + command.m_strId1Name;
                case ZennoLin.eCommandType.eMasterOfRelation: return "HZTbl_MasterOfRelation_" + command.m_strId2Name;
                case ZennoLin.eCommandType.eDetailOfRelation: return "HZTbl_DetailOfRelation_" + command.m_strId2Name;
                default: return "";
            }
        }
        /// <summary>
        /// Stored valid data table name: "Color" gives "HZValidDataTbl_Color".
        /// </summary>
        private string CreateValidDataTableName(string strRelationData)
        {
            return m_cValidDataTableHeader + strRelationData;
        }

        private string CreateValidDataTableNameUI(string strRelationData)
        {
            return m_cValidDataTableUIHeader + strRelationData;
        }

        /// <summary>
        /// The name depends only on the relation data; strRelationId does not enter it, so two
        /// relations with the same data get the same name.
        /// </summary>
        private string CreateRelationTableNameType1(string strRelationId, string strRelationData)
        {
            return m_cRelationalTableHeader1 + strRelationData;
        }

        /// <summary>
        /// The UI name of a type 1 table is the relation data itself.
        /// </summary>
        private string CreateRelationTableNameUIType1(string strRelationData)
        {
            return strRelationData;
        }

        /// <summary>
        /// "Team" gives "HZRelationalTblAsMaster_Team"; strRelationId is not part of the name.
        /// </summary>
        private string CreateRelationTableNameType2Master(string strRelationId, string strRelationData)
        {
            return m_cRelationalTableHeader2AsMaster + strRelationData;
        }

        /// <summary>
        /// "Team" gives "Team_Master"; the master-detail FK column is then
        /// "FK_Team_Master_AsMaster".
        /// </summary>
        private string CreateRelationTableNameUIType2Master(string strRelationData)
        {
            return strRelationData + "_Master";
        }

        /// <summary>
        /// "Team" gives "HZRelationalTblAsDetail_Team".
        /// </summary>
        private string CreateRelationTableNameType2Detail(string strRelationId, string strRelationData)
        {
            return m_cRelationalTableHeader2AsDetail + strRelationData;
        }

        /// <summary>
        /// "Team" gives "Team_Detail".
        /// </summary>
        private string CreateRelationTableNameUIType2Detail(string strRelationData)
        {
            return strRelationData + "_Detail";
        }

        /// <summary>
        /// "Team" gives "HZRelationalTblMasterDetail_Team".
        /// </summary>
        private string CreateRelationTableNameType2Relation(string strRelationId, string strRelationData)
        {
            return m_cRelationalTableHeader2Relation + strRelationData;
        }

        /// <summary>
        /// "Team" gives "Team_MasterDetail".
        /// </summary>
        private string CreateRelationTableNameUIType2Relation(string strRelationData)
        {
            return strRelationData + "_MasterDetail";
        }

        /// <summary>
        /// Interface tables are named per referenced table: reference "Person" with relation data
        /// "Team" gives "HZRelationalTbl_Person_Team". Creation passes the command's base node name
        /// as strRefTableName, and delete and data entry pass the same name.
        /// </summary>
        private string CreateRelationTableNameType2Interface(string strRefTableName, string strRelationId, string strRelationData)
        {
            return m_cRelationalTableHeader1 + strRefTableName + "_" + strRelationData;
        }

        /// <summary>
        /// "Person" and "Team" give "Person_Team".
        /// </summary>
        private string CreateRelationTableNameUIType2Interface(string strRefTableName, string strRelationData)
        {
            return strRefTableName + "_" + strRelationData;
        }

        /// <summary>
        /// Escapes a value for a single-quoted SQL string literal by doubling quotes, so it's
        /// becomes it''s; null becomes "".
        /// </summary>
        private static string EscapeSqlValue(string strValue)
        {
            return strValue == null ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Escapes a name for use inside [ ] by doubling closing brackets, so a]b becomes a]]b;
        /// null becomes "".
        /// </summary>
        private static string EscapeSqlIdentifier(string strName)
        {
            return strName == null ? "" : strName.Replace("]", "]]");
        }

        #endregion

        #region 1.Horizon Table ,ValidDataTable ,... Tools

        /// <summary>
        /// Adds one WithProperty_ column per property to the table's column set identified by
        /// strRedColumnRelationId, skipping names that CheckColumnInTF already finds in strTableId,
        /// so running it again on an existing table only adds new properties.
        /// </summary>
        private void CreateWithPropertyColumn(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult, string strTableId, string strRedColumnRelationId)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                string strWPColumnName = CreateWithPropertyColumnName(listProperty[i].m_strData);
                string strWPColumnNameUI = CreateWithPropertyColumnNameUI(listProperty[i].m_strData);
                // An empty id from CheckColumnInTF means the column does not exist yet; the new
                // GUID becomes the id of the inserted column.
                string strExColId = m_TFMng.CheckColumnInTF(strTableId, strWPColumnName);
                if (strExColId.Length == 0)
                {
                    strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                    m_TFMng.InsertWithPropertyColumn(strRedColumnRelationId, strExColId, strWPColumnName, strWPColumnNameUI);
                }
                else
                {
                    // Property column is exist
                }
            }
        }


        /// <summary>
        /// Adds one column per single relation. A relation that has valid data nodes gets its own
        /// valid data table and an FK column pointing at it; one without them gets a plain
        /// WithRelation_ text column unless one with that name already exists.
        /// </summary>
        private void CreateWithRelationColumn(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listSingleRelation, string strUnlimitedCommandId, string strCategoryId, string strTableId, string strRedColumnRelationId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
        {
            for (int i = 0; i < listSingleRelation.Count; i++)
            {
                // The valid data nodes found here are passed to CreateValidDataTable as the rows
                // whose properties and relations shape that table.
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidDataNodes = m_TFMng.FindValidData(listSingleRelation[i].m_strId);
                if (listValidDataNodes.Count > 0)
                {
                    string strTableUIName = CreateValidDataTableNameUI(listSingleRelation[i].m_strData);
                    string strPKColumnId = "";
                    string strDataColumnId = "";
                    // CreateValidDataTable fills strPKColumnId and strDataColumnId, which the FK
                    // column just below uses as its referenced column and shown field.
                    CreateValidDataTable(listSingleRelation[i].m_strId,strUnlimitedCommandId, strCategoryId, ref strPKColumnId, ref strDataColumnId, listValidDataNodes, listAllRelationType1, listAllRelationType2);
                    m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strTableUIName), strPKColumnId, strDataColumnId, strTableUIName);
                }
                else
                {
                    string strRelationColumnName = CreateWithSingleRelationColumnName(listSingleRelation[i].m_strData);
                    string strRelationColumnNameUI = CreateWithSingleRelationColumnNameUI(listSingleRelation[i].m_strData);
                    string strExColId = m_TFMng.CheckColumnInTF(strTableId, strRelationColumnName);
                    if (strExColId.Length == 0)
                    {
                        strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                        m_TFMng.InsertWithSingleRelationColumn(strRedColumnRelationId, strExColId, strRelationColumnName, strRelationColumnNameUI);
                    }
                    else
                    {
                        // SingleRelation column is exist
                    }
                }
            }
        }

        /// <summary>
        /// Finds or creates the valid data table for one relation and links it to the command. When
        /// the table is new, it also gets PK, Data and Order columns, property and relation
        /// columns, and child commands for relations of its rows. When it exists, only its PK and
        /// Data column ids are read back. Either way the two column ids come back through the ref
        /// parameters.
        /// </summary>
        private void CreateValidDataTable(string strRelationId, string strUnlimitedCommandId, string strCategoryId, ref string strPKColumnId, ref string strDataColumnId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult,List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
        {
            string strRelationValue = m_TFMng.GetData(strRelationId);
            string strTableName = CreateValidDataTableName(strRelationValue);
            string strTableUIName = CreateValidDataTableNameUI(strRelationValue);

            // Table names come from the relation's stored data, so two relations with the same
            // data share one valid data table.
            string strExTableId = m_TFMng.CheckTableInTF(strTableName);
			string strUnCmdTecnicalNameAttributeId = "";
			string strRedTableValue = "";
            if (strExTableId.Length == 0)
            {
                strExTableId = BRADATEC.clsGeneralTools.CreateGuid();
                bool isSuccess = true;
				
				string strRedColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
				// The three ids in use: strExTableId for the table, strRedColumnRelationId for its
				// column set (every column insert below targets it), and strCategoryId for the
				// category the job created.
				if(m_TFMng.InsertTableInTF(strCategoryId, strExTableId , strTableName, strTableUIName, strRedColumnRelationId))
				{
					// Linking runs in a chain: the first call yields strRedTableValue, the second
					// hangs a valid data command under it and yields
					// strUnCmdTecnicalNameAttributeId, and the table is then attached to that
					// command. If the first call returns false the later id stays "", and that ""
					// is what the nested calls below receive as their command id.
					if (m_TFMng.InsertValidDataTableRelationToUnlimitedCommand(strUnlimitedCommandId, ref strRedTableValue))
					{
						m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eValidData, strRedTableValue, strRelationId, ref strUnCmdTecnicalNameAttributeId);
						m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strExTableId);
					}
					// isSuccess covers only the table insert and these three columns; failures in
					// the property, relation and child steps below do not change the message.
					isSuccess &= (m_TFMng.InsertPKColumn(strRedColumnRelationId, ref strPKColumnId));
					isSuccess &= (m_TFMng.InsertDataColumn(strRedColumnRelationId, ref strDataColumnId));
                    isSuccess &= (m_TFMng.InsertOrderColumn(strRedColumnRelationId));

                    // create WithProperty-Column
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listResult);
                    CreateWithPropertyColumn(listProperty, listResult, strExTableId, strRedColumnRelationId);

                    // create WithSingleRelation-Column
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listResult, ref listFKRelation, listAllRelationType1, listAllRelationType2);
                    // Nested valid data tables are linked under this table's own command id, so
                    // their commands sit below this one rather than below the caller's command.
                    CreateWithRelationColumn(listFKRelation, strUnCmdTecnicalNameAttributeId, strCategoryId, strExTableId, strRedColumnRelationId, listAllRelationType1, listAllRelationType2);

					string strUnCmdRelationId = "";
                    // The holder for child commands is created only when there is at least one
                    // normal relation; otherwise strUnCmdRelationId stays "".
                    if (listAllRelation_Normal.Count > 0)
                    {
                        m_TFMng.InsertOtherTableRelationToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, ref strUnCmdRelationId);
                    }
                    // Each normal relation becomes a child command under the holder.
                    // Job_CreateUnlimitedCommandTablesInTF then builds that child's table with an
                    // FK back to this valid data table, and the valid data nodes serve as its
                    // relative ids.
                    for (int i = 0; i < listAllRelation_Normal.Count; i++)
                    {
                        string strREUnCmdRelationId = "";
                        m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strUnCmdRelationId, listAllRelation_Normal[i].m_strId, ref strREUnCmdRelationId);
                        string strFKColumnNameId = BRADATEC.clsGeneralTools.CreateGuid();
                        Job_CreateUnlimitedCommandTablesInTF(false, strREUnCmdRelationId, strCategoryId, listAllRelationType1, listAllRelationType2, listAllRelation_Normal[i].m_strId, strExTableId, strTableName, strTableUIName, strPKColumnId, strDataColumnId,listResult);
                    }

                }
                else
					isSuccess = false;
				if (isSuccess)
				{
					// Counter pattern used throughout: bump m_iLogCounter, then print the value
					// before the bump as the running number.
					m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);
				}
                else
					RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
            }
            else
            {
				// Existing table: no columns are added, only the ids the caller needs for its FK
				// column are read back, and the table is linked to the calling command once more.
				strPKColumnId = m_TFMng.FindPKColumnId(strExTableId);
                strDataColumnId = m_TFMng.FindDataColumnId(strExTableId);
				if (m_TFMng.InsertValidDataTableRelationToUnlimitedCommand(strUnlimitedCommandId, ref strRedTableValue))
				{
					m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eValidData, strRedTableValue, strRelationId, ref strUnCmdTecnicalNameAttributeId);
					m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strExTableId);
				}

            }
        }



        /// <summary>
        /// Builds one link table per type 1 relation that has exactly one detail command; relations
        /// with none or several are skipped without a message. A link table has a PK, an FK to the
        /// first command's table marked _AsMaster, an FK to the detail command's table marked
        /// _AsDetail, and an Order column. Both referenced tables are found by CreateTableName, so
        /// they must already exist in TF; Job_CreateUnlimitedCommandTablesInTF calls this only
        /// after inserting the first command's table.
        /// </summary>
        private void CreateRelationalTableType1InTF(string strUnlimitedCommandId1, string strCategoryId, string strRedRelationTableId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {
            if (listRelation.Count > 0)
            {
                clsUnlimitedCommand.clsDecodedUnlimitedCommandString command1 = GetCommand(strUnlimitedCommandId1);
                // The holder strRedRelationTableId is linked to the command once, before the loop,
                // and every link table below is hung under it.
                m_TFMng.InsertRelationalTable1RelationToUnlimitedCommand(strUnlimitedCommandId1, strRedRelationTableId);

                for (int i = 0; i < listRelation.Count; i++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listCommandId = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId1, listRelation[i].m_strId);
                    if (listCommandId.Count == 1)
                    {
                        clsUnlimitedCommand.clsDecodedUnlimitedCommandString command2 = GetCommand(listCommandId[0].m_strId);
                        // A fresh table id is made on every call; unlike CreateValidDataTable, no
                        // CheckTableInTF lookup is made here first.
                        string strTableId = BRADATEC.clsGeneralTools.CreateGuid();
                        string strTableName = CreateRelationTableNameType1(listRelation[i].m_strId, listRelation[i].m_strData);
                        string strTableUIName = CreateRelationTableNameUIType1(listRelation[i].m_strData);

                        string strRedColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
                        if (m_TFMng.InsertTableInTF(strCategoryId, strTableId, strTableName, strTableUIName, strRedColumnRelationId))
                        {
                            string strUnCmdTecnicalNameAttributeId = "";
                            m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strRedRelationTableId, listRelation[i].m_strId, ref strUnCmdTecnicalNameAttributeId);
                            m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strTableId);
							
                            m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);

                            string strPKColumnId1 = "";
                            m_TFMng.InsertPKColumn(strRedColumnRelationId, ref strPKColumnId1);

                            string strPKColumnId2 = "";
                            string strDataColumnId2 = "";
                            string strTableName1 = "", strTableUIName1 = "";
                            // GetBaseOfCommand writes the node id into its first ref argument and
                            // the name into its second, so here strTableUIName1 receives the id
                            // and strTableName1 the base node's name, which is what the FK column
                            // name below uses.
                            GetBaseOfCommand(ref strTableUIName1, ref strTableName1, command1);
                            string strTableNamee1 = CreateTableName(command1);
                            string strExTableId1 = m_TFMng.CheckTableInTF(strTableNamee1);
                            strPKColumnId2 = m_TFMng.FindPKColumnId(strExTableId1);
                            strDataColumnId2 = m_TFMng.FindDataColumnId(strExTableId1);
                            // For a base node named "Person" this column is "FK_Person_AsMaster".
                            // DataEntryToRelationalTableType1 rebuilds the same name from
                            // GetBaseOfCommand's name output when it inserts rows.
                            m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strTableName1) + m_cFKRelationalTableAsMaster, strPKColumnId2, strDataColumnId2, strTableName1);

                            string strPKColumnId3 = "";
                            string strDataColumnId3 = "";
                            string strTableName2 = ""; string strTableUIName2 = "";
                            GetBaseOfCommand(ref strTableUIName2, ref strTableName2, command2);
                            // The detail side is resolved the same way from the detail command,
                            // giving for example "FK_Order_AsDetail".
                            string strTableName3 = CreateTableName(command2);
                            string strExTableId2 = m_TFMng.CheckTableInTF(strTableName3);
                            strPKColumnId3 = m_TFMng.FindPKColumnId(strExTableId2);
                            strDataColumnId3 = m_TFMng.FindDataColumnId(strExTableId2);
                            m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strTableName2) + m_cFKRelationalTableAsDetail, strPKColumnId3, strDataColumnId3, strTableName2);

                            m_TFMng.InsertOrderColumn(strRedColumnRelationId);
                        }
                        else
                            RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
                    }
                }
            }
        }


        /// <summary>
        /// For each type 2 relation, builds four tables in order: master, detail, master-detail
        /// link, and an interface between the command's own table and the detail table. The
        /// master's UI name, PK column id and Data column id go back to the caller through ref
        /// parameters. Those refs are overwritten on every pass, so after the loop they describe
        /// the last relation's master table.
        /// </summary>
        private void CreateRelationalTableType2InTF(string strUnlimitedCommandId, string strCategoryId, string strRedRelationTableId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation, string strRefTableInterfaceUIName, string strRefColumnInterfaceId, string strRefShowFeildColumnInterfaceId, ref string strTableUINameMaster, ref string strPKColumnIdMaster, ref string strDataColumnIdMaster,List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
        {
            if (listRelation.Count > 0)
            {
                m_TFMng.InsertRelationalTable2RelationToUnlimitedCommand(strUnlimitedCommandId, strRedRelationTableId);

                for (int i = 0; i < listRelation.Count; i++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listMaster = m_TFMng.FindInRelationAsMaster(listRelation[i].m_strId);
                    // The master table must come first: its UI name and column ids, returned
                    // through the refs, are needed by the link table built two steps later.
                    CreateRelationalTableType2AsMasterInTF(strCategoryId, strRedRelationTableId, listRelation[i].m_strId, listRelation[i].m_strData, ref strTableUINameMaster, ref strPKColumnIdMaster, ref strDataColumnIdMaster, listMaster, strUnlimitedCommandId,listAllRelationType1, listAllRelationType2);

                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listDetail = m_TFMng.FindInRelationAsDetail(listRelation[i].m_strId);
                    string strTableUINameDetail = "";
                    string strPKColumnIdDetail = "";
                    string strDataColumnIdDetail = "";
                    // The detail table's name and column ids are kept in locals; both the link
                    // table and the interface table reference them.
                    CreateRelationalTableType2AsDetailInTF(strCategoryId, strRedRelationTableId, listRelation[i].m_strId, listRelation[i].m_strData, ref strTableUINameDetail, ref strPKColumnIdDetail, ref strDataColumnIdDetail, listDetail, strUnlimitedCommandId, listAllRelationType1, listAllRelationType2);

                    // The link table gets one FK to the master and one to the detail table, each
                    // showing that table's Data column.
                    CreateRelationalTableType2RelationInTF(strCategoryId, strRedRelationTableId, listRelation[i].m_strId, listRelation[i].m_strData, strTableUINameMaster, strPKColumnIdMaster, strDataColumnIdMaster, strTableUINameDetail, strPKColumnIdDetail, strDataColumnIdDetail);
                    // The interface table references the command's own table, named and keyed by
                    // the three strRefInterface arguments the caller passes in, and the detail
                    // table.
                    CreateRelationalTableType2InterfaceInTF(strCategoryId, strRedRelationTableId, listRelation[i].m_strId, listRelation[i].m_strData, strRefTableInterfaceUIName, strRefColumnInterfaceId, strRefShowFeildColumnInterfaceId, strTableUINameDetail, strPKColumnIdDetail, strDataColumnIdDetail);
                }
            }
        }

        /// <summary>
        /// Creates the master table of one type 2 relation: a new table under the holder, linked
        /// through an eInRelationAsManster command, with a PK column and the columns from
        /// InsertFirst3Column, plus property columns, relation columns and child commands for the
        /// master nodes' normal relations. The table name and its PK and Data column ids are
        /// returned through the ref parameters for the link table.
        /// </summary>
        private void CreateRelationalTableType2AsMasterInTF(string strCategoryId, string strRedRelationTableId, string strRelationId, string strRelationData, ref string strTableUIName, ref string strPKColumnId, ref string strDataColumnId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult, string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
        {
            string strTableId = BRADATEC.clsGeneralTools.CreateGuid();
            string strTableName = CreateRelationTableNameType2Master(strRelationId, strRelationData);
            strTableUIName = CreateRelationTableNameUIType2Master(strRelationData);

            string strRedColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
            if (m_TFMng.InsertTableInTF(strCategoryId, strTableId, strTableName, strTableUIName, strRedColumnRelationId))
            {
                string strUnCmdTecnicalNameAttributeId = "";
                m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eInRelationAsManster, strRedRelationTableId, strRelationId, ref strUnCmdTecnicalNameAttributeId);
                m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strTableId);

                // The row count message is logged as soon as the table record is inserted, before
                // any of its columns.
                m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);

                m_TFMng.InsertPKColumn(strRedColumnRelationId, ref strPKColumnId);
                // InsertFirst3Column returns the Data column id through the ref parameter, which
                // the link table uses as its shown field.
                m_TFMng.InsertFirst3Column(strRedColumnRelationId, ref strDataColumnId);

                // create WithProperty-Column
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listResult);
                // Same logic as CreateWithPropertyColumn, written out inline for the master nodes'
                // properties.
                for (int i = 0; i < listProperty.Count; i++)
                {
                    string strWPColumnName = CreateWithPropertyColumnName(listProperty[i].m_strData);
                    string strWPColumnNameUI = CreateWithPropertyColumnNameUI(listProperty[i].m_strData);
                    string strExColId = m_TFMng.CheckColumnInTF(strTableId, strWPColumnName);
                    if (strExColId.Length == 0)
                    {
                        strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                        m_TFMng.InsertWithPropertyColumn(strRedColumnRelationId, strExColId, strWPColumnName, strWPColumnNameUI);
                    }
                    else
                    {
                        // Property column is exist
                    }
                }

                // create WithSingleRelation-Column
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listResult, ref listFKRelation, listAllRelationType1, listAllRelationType2);
                // create Relation-Column (Ex:HZTable , ...)
                for (int i = 0; i < listFKRelation.Count; i++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidDataNodes = m_TFMng.FindValidData(listFKRelation[i].m_strId);
                    if (listValidDataNodes.Count > 0)
                    {
                        string strTableUIName2 = CreateValidDataTableNameUI(listFKRelation[i].m_strData);
                        string strPKColumnId2 = "";
                        string strDataColumnId2 = "";
                        CreateValidDataTable(listFKRelation[i].m_strId,strUnCmdTecnicalNameAttributeId, strCategoryId, ref strPKColumnId2, ref strDataColumnId2, listValidDataNodes, listAllRelationType1, listAllRelationType2);
                        m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strTableUIName2), strPKColumnId2, strDataColumnId2, strTableUIName2);
                    }
                    else
                    {
                        string strRelationColumnName = CreateWithSingleRelationColumnName(listFKRelation[i].m_strData);
                        string strRelationColumnNameUI = CreateWithSingleRelationColumnNameUI(listFKRelation[i].m_strData);
                        string strExColId = m_TFMng.CheckColumnInTF(strTableId, strRelationColumnName);
                        if (strExColId.Length == 0)
                        {
                            strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                            m_TFMng.InsertWithSingleRelationColumn(strRedColumnRelationId, strExColId, strRelationColumnName, strRelationColumnNameUI);
                        }
                        else
                        {
                            // SingleRelation column is exist
                        }
                    }
                }

                string strUnCmdRelationId = "";
                if (listAllRelation_Normal.Count > 0)
                {
                    m_TFMng.InsertOtherTableRelationToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, ref strUnCmdRelationId);
                }
                // Each normal relation of the master nodes becomes a child command whose table
                // gets an FK back to this master table; the master nodes serve as the child's
                // relative ids.
                for (int i = 0; i < listAllRelation_Normal.Count; i++)
                {
                    string strREUnCmdRelationId = "";
                    m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strUnCmdRelationId, listAllRelation_Normal[i].m_strId, ref strREUnCmdRelationId);
                    string strFKColumnNameId = BRADATEC.clsGeneralTools.CreateGuid();
                    Job_CreateUnlimitedCommandTablesInTF(false, strREUnCmdRelationId, strCategoryId, listAllRelationType1, listAllRelationType2, listAllRelation_Normal[i].m_strId, strTableId, strTableName, strTableUIName, strPKColumnId, strDataColumnId,listResult);
                }

            }
            else
                RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
        }

        /// <summary>
        /// Creates the detail table of one type 2 relation. It works step for step like
        /// CreateRelationalTableType2AsMasterInTF but links through eInRelationAsDetail, names the
        /// table with the _Detail forms, and reads properties and relations from the detail nodes
        /// passed in listResult.
        /// </summary>
        private void CreateRelationalTableType2AsDetailInTF(string strCategoryId, string strRedRelationTableId, string strRelationId, string strRelationData, ref string strTableUIName, ref string strPKColumnId, ref string strDataColumnId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult,string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
        {
            string strTableId = BRADATEC.clsGeneralTools.CreateGuid();
            string strTableName = CreateRelationTableNameType2Detail(strRelationId, strRelationData);
            strTableUIName = CreateRelationTableNameUIType2Detail(strRelationData);

            string strRedColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
            if (m_TFMng.InsertTableInTF(strCategoryId, strTableId, strTableName, strTableUIName, strRedColumnRelationId))
            {
                string strUnCmdTecnicalNameAttributeId = "";
                m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eInRelationAsDetail, strRedRelationTableId, strRelationId, ref strUnCmdTecnicalNameAttributeId);
                m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strTableId);

                m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);

                m_TFMng.InsertPKColumn(strRedColumnRelationId, ref strPKColumnId);
                // The Data column id returned here is what the link and interface tables show for
                // their FK to the detail table.
                m_TFMng.InsertFirst3Column(strRedColumnRelationId, ref strDataColumnId);

                // create WithProperty-Column
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listResult);
                for (int i = 0; i < listProperty.Count; i++)
                {
                    string strWPColumnName = CreateWithPropertyColumnName(listProperty[i].m_strData);
                    string strWPColumnNameUI = CreateWithPropertyColumnNameUI(listProperty[i].m_strData);
                    string strExColId = m_TFMng.CheckColumnInTF(strTableId, strWPColumnName);
                    if (strExColId.Length == 0)
                    {
                        strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                        m_TFMng.InsertWithPropertyColumn(strRedColumnRelationId, strExColId, strWPColumnName, strWPColumnNameUI);
                    }
                    else
                    {
                        // Property column is exist
                    }
                }

                // create WithSingleRelation-Column
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listResult, ref listFKRelation, listAllRelationType1, listAllRelationType2);
                // create Relation-Column (Ex:HZTable , ...)
                for (int i = 0; i < listFKRelation.Count; i++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidDataNodes = m_TFMng.FindValidData(listFKRelation[i].m_strId);
                    if (listValidDataNodes.Count > 0)
                    {
                        string strTableUIName2 = CreateValidDataTableNameUI(listFKRelation[i].m_strData);
                        string strPKColumnId2 = "";
                        string strDataColumnId2 = "";
                        CreateValidDataTable(listFKRelation[i].m_strId,strUnCmdTecnicalNameAttributeId, strCategoryId, ref strPKColumnId2, ref strDataColumnId2, listValidDataNodes, listAllRelationType1, listAllRelationType2);
                        m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strTableUIName2), strPKColumnId2, strDataColumnId2, strTableUIName2);
                    }
                    else
                    {
                        string strRelationColumnName = CreateWithSingleRelationColumnName(listFKRelation[i].m_strData);
                        string strRelationColumnNameUI = CreateWithSingleRelationColumnNameUI(listFKRelation[i].m_strData);
                        string strExColId = m_TFMng.CheckColumnInTF(strTableId, strRelationColumnName);
                        if (strExColId.Length == 0)
                        {
                            strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                            m_TFMng.InsertWithSingleRelationColumn(strRedColumnRelationId, strExColId, strRelationColumnName, strRelationColumnNameUI);
                        }
                        else
                        {
                            // SingleRelation column is exist
                        }
                    }
                }

                string  strUnCmdRelationId = "";
                if (listAllRelation_Normal.Count > 0)
                {
                    m_TFMng.InsertOtherTableRelationToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, ref strUnCmdRelationId);
                }
                // Child commands for the detail nodes' normal relations, each with an FK back to
                // this detail table.
                for (int i = 0; i < listAllRelation_Normal.Count; i++)
                {
                    string strREUnCmdRelationId = "";
                    m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strUnCmdRelationId, listAllRelation_Normal[i].m_strId, ref strREUnCmdRelationId);
                    string strFKColumnNameId = BRADATEC.clsGeneralTools.CreateGuid();
                    Job_CreateUnlimitedCommandTablesInTF(false, strREUnCmdRelationId, strCategoryId, listAllRelationType1, listAllRelationType2, listAllRelation_Normal[i].m_strId, strTableId, strTableName, strTableUIName, strPKColumnId, strDataColumnId,listResult);
                }

            }
            else
                RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
        }

        /// <summary>
        /// Creates the link table of one type 2 relation, holding only a PK and two FK columns, to
        /// the master table (suffix _AsMaster) and to the detail table (suffix _AsDetail). The FK
        /// names come from the UI names, so relation "Team" gives "FK_Team_Master_AsMaster" and
        /// "FK_Team_Detail_AsDetail", the names DataEntryToRelationalTableType2 writes into.
        /// </summary>
        private void CreateRelationalTableType2RelationInTF(string strCategoryId, string strRedRelationTableId, string strRelationId, string strRelationData, string strRefTableUIName1, string strRefColumnId1, string strRefShowFeildColumnId1, string strRefTableUIName2, string strRefColumnId2, string strRefShowFeildColumnId2)
        {
            string strTableId = BRADATEC.clsGeneralTools.CreateGuid();
            string strTableName = CreateRelationTableNameType2Relation(strRelationId, strRelationData);
            string strTableUIName = CreateRelationTableNameUIType2Relation(strRelationData);


            string strPKColumnId = "";
            string strRedColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
            if (m_TFMng.InsertTableInTF(strCategoryId, strTableId, strTableName, strTableUIName, strRedColumnRelationId))
            {
                string strUnCmdTecnicalNameAttributeId = "";
                m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strRedRelationTableId, strRelationId, ref strUnCmdTecnicalNameAttributeId);
                m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strTableId);

                m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);

                m_TFMng.InsertPKColumn(strRedColumnRelationId, ref strPKColumnId);

                m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strRefTableUIName1) + m_cFKRelationalTableAsMaster, strRefColumnId1, strRefShowFeildColumnId1, strRefTableUIName1);
                m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strRefTableUIName2) + m_cFKRelationalTableAsDetail, strRefColumnId2, strRefShowFeildColumnId2, strRefTableUIName2);
            }
            else
                RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
        }

        /// <summary>
        /// Creates the interface table of one type 2 relation, linking the command's own table to
        /// the detail table and carrying a Value column. With own table "Person" and relation
        /// "Team" it is stored as "HZRelationalTbl_Person_Team", with columns FK_Person,
        /// FK_Team_Detail and Value.
        /// </summary>
        private void CreateRelationalTableType2InterfaceInTF(string strCategoryId, string strRedRelationTableId, string strRelationId, string strRelationData, string strRefTableUIName1, string strRefColumnId1, string strRefShowFeildColumnId1, string strRefTableUIName2, string strRefColumnId2, string strRefShowFeildColumnId2)
        {
            string strTableId = BRADATEC.clsGeneralTools.CreateGuid();
            string strTableName = CreateRelationTableNameType2Interface(strRefTableUIName1, strRelationId, strRelationData);
            string strTableUIName = CreateRelationTableNameUIType2Interface(strRefTableUIName1, strRelationData);


            string strPKColumnId = "";
            string strRedColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
            if (m_TFMng.InsertTableInTF(strCategoryId, strTableId, strTableName, strTableUIName, strRedColumnRelationId))
            {
                string strUnCmdTecnicalNameAttributeId = "";
                m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strRedRelationTableId, strRelationId, ref strUnCmdTecnicalNameAttributeId);
                m_TFMng.InsertTableToUnlimitedCommand(strUnCmdTecnicalNameAttributeId, strTableId);

                m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);

                m_TFMng.InsertPKColumn(strRedColumnRelationId, ref strPKColumnId);

                // interface table not have TelsaFrameWorkId & Data & Order
                m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strRefTableUIName1), strRefColumnId1, strRefShowFeildColumnId1, strRefTableUIName1);
                m_TFMng.InsertFKColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strRefTableUIName2), strRefColumnId2, strRefShowFeildColumnId2, strRefTableUIName2);
                m_TFMng.InsertValueColumn(strRedColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateValueColumnName(), CreateValueColumnNameUI());
            }
            else
                RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
        }

        #endregion

        #region 2.DateEntry Tools

        /// <summary>
        /// Writes each property value into its WithProperty_ column of the row whose TF_Id is
        /// strPKId. Every update is tried; the result is false if any of them failed. With no
        /// properties it does nothing and returns true.
        /// </summary>
        private bool UpdateWithPropertyColumn(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty, string strResultId, string strTableName, string strPKId)
        {
            bool isSuccess = true;
            string strLog = "";
            for (int i = 0; i < listProperty.Count; i++)
            {
                // GetWithPropertyValue returns an int, which is written unquoted into the update.
                int iHasProperty = m_TFMng.GetWithPropertyValue(strResultId, listProperty[i].m_strId);
                string strUpdate = " Update [dbo].[" + EscapeSqlIdentifier(strTableName) + "] set [" + EscapeSqlIdentifier(CreateWithPropertyColumnName(listProperty[i].m_strData)) + "] = " + iHasProperty.ToString() + " where [TF_Id]='" + EscapeSqlValue(strPKId) + "'";
                isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strLog));
            }
            return isSuccess;
        }

        /// <summary>
        /// Fills a row's relation columns. The valid data tables of this command's valid data
        /// commands are filled first. Each single relation then gets one of two writes: a relation
        /// backed by one of those commands gets the related node's id in its FK_ValidData_ column,
        /// and any other relation gets the related node's data in its WithRelation_ column. Every
        /// update is tried, and the result is false if any failed.
        /// </summary>
        private bool UpdateWithRelationColumn(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listSingleRelation, string strResultId, string strTableName, string strPKId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2,string strUnlimitedCommandId)
        {
            string strUpdate = "";
            string strLog = "";
            bool isSuccess = true;

			// DataEntryToValidDataTable inserts rows only into an empty table, so calling it for
			// every row of the outer data entry does not add the valid data rows twice.
			List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindValidDataLimitedCommand(strUnlimitedCommandId);
			for (int i = 0; i < listValidData.Count;i++ )
			{
				DataEntryToValidDataTable(listValidData[i].m_strId, listAllRelationType1, listAllRelationType2);
			}
			// A relation counts as backed by valid data when its id equals the base id of one of
			// the valid data commands, compared without regard to case.
			for (int j = 0; j < listSingleRelation.Count; j++)
			{
				bool flag = false;
				for (int i = 0; i < listValidData.Count; i++)
				{
					clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(listValidData[i].m_strId);
					string strId = "";
					string strData = "";
					GetBaseOfCommand(ref strId, ref strData, command);
					if(listSingleRelation[j].m_strId.ToLower () == strId.ToLower())
					{
						flag = true;
						break;
					}
				}
				if(!flag)
				{
					DraleDor.clsSharedColumnTelsaFrameWork_CacheRow  row = m_TFMng.GetWithSingleRelation(strResultId, listSingleRelation[j].m_strId);
					// No related node gives an empty string, written as '' rather than NULL.
					string strValue = row == null ? "" : row.m_strData;
					strUpdate = " Update [dbo].[" + EscapeSqlIdentifier(strTableName) + "] set [" + EscapeSqlIdentifier(CreateWithSingleRelationColumnName(listSingleRelation[j].m_strData)) + "] = '" + EscapeSqlValue(strValue) + "' where [TF_Id]='" + EscapeSqlValue(strPKId) + "'";
					isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strLog));
				}
				else
				{
					DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetWithSingleRelation(strResultId, listSingleRelation[j].m_strId);
					// With no related node the FK column is not updated and stays as the insert
					// left it.
					if(row != null)
					{
						string strColumnName = CreateValidDataTableNameUI(listSingleRelation[j].m_strData);
						string strWResultId = row.m_strId;
						ZennoLin.eColor color = m_TFMng.GetColorOfNode(row.m_strId);
						// Gold and Green nodes are replaced by their main node's id, the same
						// substitution Job_DataEntryToTables makes, so FK values written for a
						// valid data link use the same kind of id.
						if(color == ZennoLin.eColor.Gold || color == ZennoLin.eColor.Green)
						{
							DraleDor.clsSharedColumnTelsaFrameWork_CacheRow rowMain = m_TFMng.GetMainOfNode(row.m_strId);
							strWResultId = rowMain.m_strId;
						}
						strUpdate = " Update [dbo].[" + EscapeSqlIdentifier(strTableName) + "] set [" + EscapeSqlIdentifier(CreateFKColumnName(strColumnName)) + "] = '" + EscapeSqlValue(strWResultId) + "' where [TF_Id]='" + EscapeSqlValue(strPKId) + "'";
						isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strLog));
					}
				}
			}

            return isSuccess;
        }


		/// <summary>
		/// Fills one valid data table from its command, but only when the table has no rows yet.
		/// Each valid data node becomes a row whose TF_Id is the node id itself, then the node's
		/// property and relation columns are updated and its child commands get data entry with
		/// this row as their parent. Returns false if any insert or update failed.
		/// </summary>
		private bool DataEntryToValidDataTable(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
		{
			bool isSuccess = true;
			string strLog = "";
			clsUnlimitedCommand.clsDecodedUnlimitedCommandString unlimitedCommParent = GetCommand(strUnlimitedCommandId);
			string strRelationId = ""; string strRelationData = "";
			GetBaseOfCommand(ref strRelationId, ref strRelationData, unlimitedCommParent);

			// The rows to insert are the valid data nodes of the command's base relation, found
			// the same way CreateValidDataTable found them when it built the table.
			List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindValidData(strRelationId);

			string strTableName = CreateValidDataTableName(strRelationData);
			string strTableUIName = CreateValidDataTableNameUI(strRelationData);
			DataTable dt = new DataTable();
			string strSelect = " select * from [dbo].[" + EscapeSqlIdentifier(strTableName) + "]";
			BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSelect, ref dt, ref strLog);
			// isFirst starts false, so the rows are inserted only when the select returned a table
			// with zero rows. A table that already has rows is left untouched, which is what lets
			// callers run this for every row without creating duplicates.
			bool isFirst = false;

			try
			{
				if (dt.Rows.Count == 0)
				{
					isFirst = true;
				}
			}
			catch { }
			if (isFirst)
			{
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listValidData);
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listValidData, ref listFKRelation, listAllRelationType1, listAllRelationType2);
				for (int i = 0; i < listValidData.Count; i++)
				{
					// TF_Id is the node id here, so the node ids written into FK_ValidData_
					// columns by UpdateWithRelationColumn and Job_DataEntryToTables match these
					// rows' keys.
					string strInsert = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [Data], [Order])  values  ('" + EscapeSqlValue(listValidData[i].m_strId) + "', '" + EscapeSqlValue(listValidData[i].m_strData) + "', " + listValidData[i].m_iOrder.ToString() + ")";
					if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strInsert, ref strLog))
					{
						isSuccess &= true;
						m_iLogCounter ++;
						RaisedLog(eLogType.Success, (m_iLogCounter - 1).ToString() + " row is added at all");
						RaisedLog(eLogType.Success, "Row is added in " + strTableUIName);
					}
					else
					{
						isSuccess = false;
						RaisedLog(eLogType.Error, "Cannot add row in " + strTableUIName);
					}

					// Property and relation updates find the row by TF_Id, which is the node id
					// inserted just above.
					isSuccess &= (UpdateWithPropertyColumn (listProperty,listValidData[i].m_strId , strTableName,listValidData[i].m_strId));
					isSuccess &= (UpdateWithRelationColumn(listFKRelation, listValidData[i].m_strId, strTableName, listValidData[i].m_strId, listAllRelationType1, listAllRelationType2,strUnlimitedCommandId));
					
					// Child commands of the valid data command are read fresh for every node, and
					// their stored text is decoded directly from m_strData. Each child gets the
					// child's second id as reference relation, and this node's id both as relative
					// id and as the FK value to write.
					List <DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelativeCommand = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
					for (int k = 0; k < listRelativeCommand.Count; k++)
					{
						clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = clsUnlimitedCommand.DecodeCommand(listRelativeCommand[k].m_strData, "", "", "", "");
						isSuccess &= (Job_DataEntryToTables(listRelativeCommand[k].m_strId, strUnlimitedCommandId, listAllRelationType1, listAllRelationType2, command.m_strId2, listValidData[i].m_strId, listValidData[i].m_strId, strTableUIName));
					}
				}
			}

			return isSuccess;
		}


		/// <summary>
		/// Fills type 1 link tables. For each type 1 relation with exactly one detail command, each
		/// result node of the first command is joined to the nodes related to it through that
		/// relation. Each pair of horizontal-table rows then becomes a link row: two PK rows on the
		/// master side and three on the detail side give six link rows. Exceptions are swallowed
		/// and the method returns true whatever happens.
		/// </summary>
		private bool DataEntryToRelationalTableType1(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {

            clsUnlimitedCommand.clsDecodedUnlimitedCommandString commandTable1 = GetCommand(strUnlimitedCommandId);
            string strTableName1 = ""; string strTableUINameTFData = "";
            GetBaseOfCommand(ref strTableName1, ref strTableUINameTFData, commandTable1);
            string strTableNameTFData = CreateTableName(commandTable1);

            // Runs the first command with "" as relative id; any "R" slot in it receives "".
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult1 = ExecuteUnlimitedCommand_(ref commandTable1, "");
            try
            {
                for (int i = 0; i < listRelation.Count; i++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listCommandId = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, listRelation[i].m_strId);
                    if (listCommandId.Count == 1)
                    {
                        clsUnlimitedCommand.clsDecodedUnlimitedCommandString command2 = GetCommand(listCommandId[0].m_strId);
                        string strTableName = CreateRelationTableNameType1(listRelation[i].m_strId, listRelation[i].m_strData);
                        string strTableUIName = listRelation[i].m_strData;

                        for (int i1 = 0; i1 < listResult1.Count; i1++)
                        {
                            // A node may appear in several rows of its horizontal table, so all
                            // matching TF_Id values are read rather than one.
                            List<string> listPK1 = GetPKColumnValue(strTableNameTFData,listResult1[i1].m_strId);
                            // The detail nodes linked to this result node through the relation;
                            // each one's Order value is copied into the link rows made from it.
                            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listCommandId1 = m_TFMng.FindDetailOfRelation(listResult1[i1].m_strId, listRelation[i].m_strId);
                            for (int j1 = 0; j1 < listCommandId1.Count; j1++)
                            {
                                string strTableName3 = ""; string strTableUINameTFData3 = "";
                                GetBaseOfCommand(ref strTableName3, ref strTableUINameTFData3, command2);
                                string strTableNameTFData3 = CreateTableName(command2);
                                List<string> listPK3 = GetPKColumnValue(strTableNameTFData3, listCommandId1[j1].m_strId);

                                try
                                {
                                    for (int k = 0; k < listPK1.Count; k++)
                                    {
                                        for (int k3 = 0; k3 < listPK3.Count; k3++)
                                        {
                                            // The FK column names here must match those created in
                                            // CreateRelationalTableType1InTF: FK_ plus each side's
                                            // base node name with "_AsMaster" or "_AsDetail". Each
                                            // link row gets a new GUID as TF_Id.
                                            string strInsert = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [" + EscapeSqlIdentifier(CreateFKColumnName(strTableUINameTFData) + "_AsMaster") + "], [" + EscapeSqlIdentifier(CreateFKColumnName(strTableUINameTFData3) + "_AsDetail") + "], [Order])  values  ('" + BRADATEC.clsGeneralTools.CreateGuid() + "', '" + EscapeSqlValue(listPK1[k]) + "', '" + EscapeSqlValue(listPK3[k3]) + "', " + listCommandId1[j1].m_iOrder.ToString() + ")";
                                            string strLog = "";
                                            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strInsert, ref strLog))
                                            {
                                                m_iLogCounter ++;
                                                RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " row is added at all");
                                                RaisedLog(eLogType.Success, "Row is added in " + strTableUIName);
                                            }
                                            else
                                                RaisedLog(eLogType.Error, "Cannot add row in " + strTableUIName);
                                        }
                                    }
                                }
                                catch
                                { }
                            }
                        }
                    }
                }
            }
            catch { }

            return true;
        }

        /// <summary>
        /// Fills the four type 2 tables per relation from its master nodes. Each master node
        /// becomes a master row with a new key, the rows of the command's own table linked to that
        /// master get that key in their FK column, and their detail nodes get detail, link and
        /// interface rows. Rows below a master are written only where the two detail lists match in
        /// size. Returns true whatever happens.
        /// </summary>
        private bool DataEntryToRelationalTableType2(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>  listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2)
        {

            clsUnlimitedCommand.clsDecodedUnlimitedCommandString commandTable = GetCommand(strUnlimitedCommandId);
            string strTableName = ""; string strTableUINameTFData = "";         
            GetBaseOfCommand(ref strTableName, ref strTableUINameTFData, commandTable);
            string strTableNameTFData = CreateTableName(commandTable);

            // The command's base node name is the interface reference, the same value creation
            // passed as strRefTableInterfaceUIName.
            string strRefTableInterfaceUIName = strTableUINameTFData;

            // Child commands under this fixed relation id are told apart by their stored text: the
            // one whose text holds both "in_relation" and "master" feeds master rows, and the one
            // with "in_relation" and "detail" feeds detail rows. Text holding both words counts as
            // master. With no match the id stays "", and the row inserts then look up children of
            // "".
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResultType2 = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
            string strReUnlimitedCommandRelationInAsMasterId = "";
            string strReUnlimitedCommandRelationInAsDetailId = "";
            for (int i = 0; i < listResultType2.Count; i++)
            {
                if (listResultType2[i].m_strData.ToLower().Contains("in_relation") && listResultType2[i].m_strData.ToLower().Contains("master"))
                {
                    strReUnlimitedCommandRelationInAsMasterId = listResultType2[i].m_strId;
                }
                else if (listResultType2[i].m_strData.ToLower().Contains("in_relation") && listResultType2[i].m_strData.ToLower().Contains("detail"))
                {
                    strReUnlimitedCommandRelationInAsDetailId = listResultType2[i].m_strId;
                }
            }
            
            for (int i = 0; i < listRelation.Count; i++)
            {              
                string strTableNameAttributeRelationMaster = CreateRelationTableNameType2Master(listRelation[i].m_strId, listRelation[i].m_strData);
                string strTableUINameAttributeRelationMaster = CreateRelationTableNameUIType2Master(listRelation[i].m_strData);

                string strTableNameAttributeRelationDetail = CreateRelationTableNameType2Detail(listRelation[i].m_strId, listRelation[i].m_strData);
                string strTableUINameAttributeRelationDetail = CreateRelationTableNameUIType2Detail(listRelation[i].m_strData);

                string strTableNameAttributeRelationRelation = CreateRelationTableNameType2Relation(listRelation[i].m_strId, listRelation[i].m_strData);
                string strTableUINameAttributeRelationRelation = CreateRelationTableNameUIType2Relation(listRelation[i].m_strData);

                // With relation data "Team" these are "FK_Team_Master_AsMaster" and
                // "FK_Team_Detail_AsDetail", the link table columns made by
                // CreateRelationalTableType2RelationInTF.
                string strFKMasterColumnName = CreateFKColumnName(strTableUINameAttributeRelationMaster) + m_cFKRelationalTableAsMaster;
                string strFKDetailColumnName = CreateFKColumnName(strTableUINameAttributeRelationDetail) + m_cFKRelationalTableAsDetail;

                // With base node "Person" and relation "Team": table "HZRelationalTbl_Person_Team"
                // with columns "FK_Person", "FK_Team_Detail" and "Value".
                string strTableNameAttributeInterface = CreateRelationTableNameType2Interface(strTableUINameTFData, listRelation[i].m_strId, listRelation[i].m_strData);
                string strTableUINameAttributeInterface = CreateRelationTableNameUIType2Interface(strTableUINameTFData, listRelation[i].m_strData);
                string strRefTableInterfaceFKUIName = CreateFKColumnName(strTableUINameTFData);
                string strFKRefTable2ColumnName = CreateFKColumnName(strTableUINameAttributeRelationDetail);
                string strValueColumnName = CreateValueColumnName();

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listMasterNode = m_TFMng.FindInRelationAsMaster(listRelation[i].m_strId);
                // Properties and relation split are computed once for all master nodes of the
                // relation, so every master row has the same column set.
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listMasterNode);
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listMasterNode, ref listFKRelation, listAllRelationType1, listAllRelationType2);

                for (int j = 0; j < listMasterNode.Count; j++)
                {
                    // One new key per master node. It becomes the master row's TF_Id, the FK value
                    // written into the command's table, and the master side of every link row made
                    // from this node.
                    string strMasterPK = BRADATEC.clsGeneralTools.CreateGuid();
                    InsertRowInRelationalTableType2AsMaster(strTableNameAttributeRelationMaster, strTableUINameAttributeRelationMaster, strMasterPK, listMasterNode[j].m_strId, listMasterNode[j].m_strData, listMasterNode[j].m_iOrder, listProperty, listFKRelation, listAllRelationType1, listAllRelationType2, strReUnlimitedCommandRelationInAsMasterId);

                    // The nodes whose master is this master node; each one is a node of the
                    // command's own table, found there by TelsaFrameWorkId.
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listTFIdsOfMaster = m_TFMng.FindInRelationAsMaster(listMasterNode[j].m_strId);
                    for (int k = 0; k < listTFIdsOfMaster.Count; k++)
                    {
                        string strLog = "";
                        // Writes the master key into the command table's FK_<master UI name>
                        // column, for example FK_Team_Master, on every row for that node.
                        string strUpdate = "update [dbo].[" + EscapeSqlIdentifier(strTableNameTFData) + "] set [" + EscapeSqlIdentifier(CreateFKColumnName(strTableUINameAttributeRelationMaster)) + "]='" + strMasterPK + "' where TelsaFrameWorkId='" + EscapeSqlValue(listTFIdsOfMaster[k].m_strId) + "'";
                        if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strLog))
                            RaisedLog(eLogType.Success, "Row is updated in " + strTableNameTFData);
                        else
                            RaisedLog(eLogType.Error, "Cannot update row in " + strTableNameTFData + " : " + strLog);

                        // Detail nodes of the master through the relation; the detail rows are
                        // built from these, with properties and relation columns taken from this
                        // list.
                        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listDetailNode = m_TFMng.FindDetailOfRelation(listMasterNode[j].m_strId, listRelation[i].m_strId);
                        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty2 = m_TFMng.FindAllProperty(listDetailNode);
                        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation2 = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal2 = m_TFMng.FindAllRelation_Normal(listDetailNode, ref listFKRelation2, listAllRelationType1, listAllRelationType2);

                        // The values of the command node's link to this master. When counts match,
                        // entry i2 here is paired by position with detail node i2, and its data
                        // becomes the interface row's Value.
                        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listOfDetail = m_TFMng.FindDetailOfRelation(listTFIdsOfMaster[k].m_strId, listMasterNode[j].m_strId);
                        // With 3 and 3 entries, three detail rows and three link rows are written;
                        // with 3 and 2, none.
                        if (listOfDetail.Count == listDetailNode.Count)
                        {
                            for(int i2 = 0; i2 < listDetailNode.Count;i2++ )
                            {
                                string strDetailPK = BRADATEC.clsGeneralTools.CreateGuid();
                                InsertRowInRelationalTableType2AsDetail(strTableNameAttributeRelationDetail, strTableUINameAttributeRelationDetail, strDetailPK, listDetailNode[i2].m_strId, listDetailNode[i2].m_strData, listDetailNode[i2].m_iOrder, listProperty2, listFKRelation2, listAllRelationType1, listAllRelationType2, strReUnlimitedCommandRelationInAsDetailId);

                                string strRelationPK = BRADATEC.clsGeneralTools.CreateGuid();
                                InsertRowInRelationalTableType2Relation(strTableNameAttributeRelationRelation, strTableUINameAttributeRelationRelation, strRelationPK, strFKMasterColumnName, strMasterPK, strFKDetailColumnName, strDetailPK);
                                
                                // One interface key per detail row; the same key is used for every
                                // insert in the loop below when the command node has several rows
                                // in its table.
                                string strInterfacePK = BRADATEC.clsGeneralTools.CreateGuid();
                                // The interface FK points at the command table's rows for this
                                // node, looked up by TelsaFrameWorkId.
                                List<string> listInterfacePKValue = GetPKColumnValue(strTableNameTFData, listTFIdsOfMaster[k].m_strId);
                                for (int k1 = 0; k1 < listInterfacePKValue.Count; k1++)
                                {
                                    string strInterfacePKValue = listInterfacePKValue[k1];
                                    InsertRowInRelationalTableType2Interface(strTableNameAttributeInterface, strTableUINameAttributeInterface, strInterfacePK, strRefTableInterfaceFKUIName, strInterfacePKValue, strFKRefTable2ColumnName, strDetailPK, strValueColumnName, listOfDetail[i2].m_strData);
                                }
                            }
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Returns the TF_Id values of every row of the table whose TelsaFrameWorkId equals the
        /// given node id, in the order the query returns them. No rows gives an empty list, and
        /// callers' loops over it then do nothing.
        /// </summary>
        private List<string> GetPKColumnValue(string strTableName, string strTFTF_Id)
        {
            string strSelect = " select TF_Id from [" + EscapeSqlIdentifier(strTableName) + "] where TelsaFrameWorkId='" + EscapeSqlValue(strTFTF_Id) + "'";
            DataTable dt = new DataTable();
            string strLog = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSelect, ref dt, ref strLog);
            List<string> list = new List<string>();
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                list.Add(dt.Rows[i][0].ToString());
            }
            return list;
        }

        /// <summary>
        /// Inserts one master row in a single statement: TF_Id, node id, data and order, followed
        /// by one column per property and one per relation that has a value. It then runs data
        /// entry for the master command's child commands with this row as their parent. Returns
        /// whether the insert succeeded.
        /// </summary>
        private bool InsertRowInRelationalTableType2AsMaster(string strTableName, string strTableNameUI, string strPK, string strTFTF_Id, string strTFData, int iTFOrder, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2, string strUnlimitedCommandAsMasterId)
        {
            bool isSuccess = true;
            string strLog = "";

            string strProperty = "";
            string strPropertyValue = "";

            // Builds matching column and value lists: properties "Red" and "Big" with values v1
            // and v2 add ", [WithProperty_Red], [WithProperty_Big]" to the columns and ", v1, v2"
            // to the values.
            for (int i1 = 0; i1 < listProperty.Count; i1++)
            {
                int iHasProperty = m_TFMng.GetWithPropertyValue(strTFTF_Id, listProperty[i1].m_strId);
                strProperty += ", [" + EscapeSqlIdentifier(CreateWithPropertyColumnName(listProperty[i1].m_strData)) + "]";
                strPropertyValue += ", " + iHasProperty.ToString();
            }
            string strFKRelation = "";
            string strFKRelationValue = "";
			List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindValidDataLimitedCommand(strUnlimitedCommandAsMasterId);
			// The valid data tables are filled once per FK relation; later passes find them
			// non-empty and insert nothing. With no FK relations they are not filled here.
			for (int i = 0; i < listFKRelation.Count;i++ )
			{
				for (int j = 0; j < listValidData.Count; j++)
				{
					DataEntryToValidDataTable(listValidData[j].m_strId, listAllRelationType1, listAllRelationType2);
				}

				// The choice depends on whether the master command has any valid data commands at
				// all, not on the relation itself: with none, every relation goes to its
				// WithRelation_ text column.
				if (listValidData.Count == 0)
				{
					DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetWithSingleRelation(strTFTF_Id, listFKRelation[i].m_strId);
					string strValue = row == null ? "" : row.m_strData;
					strFKRelation += ", [" + EscapeSqlIdentifier(CreateWithSingleRelationColumnName(listFKRelation[i].m_strData)) + "]";
					strFKRelationValue += ", '" + EscapeSqlValue(strValue) + "'";
				}
				else
				{
					DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetWithSingleRelation(strTFTF_Id, listFKRelation[i].m_strId);
					// With no related node the FK column is left out of the insert altogether.
					if (row != null)
					{
						string strColumnName = CreateValidDataTableNameUI(listFKRelation[i].m_strData);
						string strWResultId = row.m_strId;
						strFKRelation += ", [" + EscapeSqlIdentifier(CreateFKColumnName(strColumnName)) + "]";
						strFKRelationValue += ", '" + EscapeSqlValue(strWResultId) + "'";
					}
				}
			}

			// Column and value lists are appended in the same order, so the nth extra column gets
			// the nth extra value.
			string strInsert = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [TelsaFrameWorkId], [Data], [Order]" + strProperty + strFKRelation + ") values  ('" + EscapeSqlValue(strPK) + "', '" + EscapeSqlValue(strTFTF_Id) + "', '" + strTFData.Replace("'" , "''") + "', " + iTFOrder.ToString() + strPropertyValue + strFKRelationValue + ")";
            isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strInsert, ref strLog));
            if (isSuccess)
            {
                m_iLogCounter ++;
                RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " row is added at all");
                RaisedLog(eLogType.Success, "Row is added in " + strTableNameUI);
            }
            else
                RaisedLog(eLogType.Error, "Cannot add row in " + strTableNameUI);

            // Child commands under this fixed relation id get this row's key strPK as their FK
            // value and this table's UI name as their reference table.
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelativeCommand = m_TFMng.FindDetailOfRelation(strUnlimitedCommandAsMasterId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
            for (int k = 0; k < listRelativeCommand.Count; k++)
            {
                clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(listRelativeCommand[k].m_strId);
                string strId = ""; string strData = ""; GetBaseOfCommand(ref strId, ref strData, command);
                Job_DataEntryToTables(listRelativeCommand[k].m_strId, strUnlimitedCommandAsMasterId, listAllRelationType1, listAllRelationType2, strId, strTFTF_Id, strPK, strTableNameUI);
            }

            return isSuccess;
        }

        /// <summary>
        /// Same as InsertRowInRelationalTableType2AsMaster for a detail row: properties, relation
        /// columns, the valid data fill and the child data entry all use the detail command found
        /// in DataEntryToRelationalTableType2.
        /// </summary>
        private bool InsertRowInRelationalTableType2AsDetail(string strTableName, string strTableNameUI, string strPK, string strTFTF_Id, string strTFData, int iTFOrder, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2, string strUnlimitedCommandAsDetailId)
        {
            bool isSuccess = true;
            string strLog = "";

            string strProperty = "";
            string strPropertyValue = "";

            for (int i1 = 0; i1 < listProperty.Count; i1++)
            {
                int iHasProperty = m_TFMng.GetWithPropertyValue(strTFTF_Id, listProperty[i1].m_strId);
                strProperty += ", [" + EscapeSqlIdentifier(CreateWithPropertyColumnName(listProperty[i1].m_strData)) + "]";
                strPropertyValue += ", " + iHasProperty.ToString();
            }
            string strFKRelation = "";
            string strFKRelationValue = "";
			List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindValidDataLimitedCommand(strUnlimitedCommandAsDetailId);
			for (int i = 0; i < listFKRelation.Count; i++)
			{
				for (int j = 0; j < listValidData.Count; j++)
				{
					DataEntryToValidDataTable(listValidData[j].m_strId, listAllRelationType1, listAllRelationType2);
				}

				if (listValidData.Count == 0)
				{
					DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetWithSingleRelation(strTFTF_Id, listFKRelation[i].m_strId);
					string strValue = row == null ? "" : row.m_strData;
					strFKRelation += ", [" + EscapeSqlIdentifier(CreateWithSingleRelationColumnName(listFKRelation[i].m_strData)) + "]";
					strFKRelationValue += ", '" + EscapeSqlValue(strValue) + "'";
				}
				else
				{
					DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetWithSingleRelation(strTFTF_Id, listFKRelation[i].m_strId);
					if (row != null)
					{
						string strColumnName = CreateValidDataTableNameUI(listFKRelation[i].m_strData);
						string strWResultId = row.m_strId;
						strFKRelation += ", [" + EscapeSqlIdentifier(CreateFKColumnName(strColumnName)) + "]";
						strFKRelationValue += ", '" + EscapeSqlValue(strWResultId) + "'";
					}
				}
			}

			string strInsert = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [TelsaFrameWorkId], [Data], [Order]" + strProperty + strFKRelation + ") values  ('" + EscapeSqlValue(strPK) + "', '" + EscapeSqlValue(strTFTF_Id) + "', '" + strTFData.Replace("'", "''") + "', " + iTFOrder.ToString() + strPropertyValue + strFKRelationValue + ")";
            isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strInsert, ref strLog));
            if (isSuccess)
            {
                m_iLogCounter ++;
                RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " row is added at all");
                RaisedLog(eLogType.Success, "Row is added in " + strTableNameUI);
            }
            else
                RaisedLog(eLogType.Error, "Cannot add row in " + strTableNameUI);

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelativeCommand = m_TFMng.FindDetailOfRelation(strUnlimitedCommandAsDetailId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
            for (int k = 0; k < listRelativeCommand.Count; k++)
            {
                clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(listRelativeCommand[k].m_strId);
                string strId = ""; string strData = ""; GetBaseOfCommand(ref strId, ref strData, command);
                Job_DataEntryToTables(listRelativeCommand[k].m_strId, strUnlimitedCommandAsDetailId, listAllRelationType1, listAllRelationType2, strId, strTFTF_Id, strPK, strTableNameUI);
            }

            return isSuccess;
        }

        /// <summary>
        /// Inserts one master-detail link row: a new TF_Id and the master and detail keys under the
        /// given FK column names. Returns whether the insert succeeded.
        /// </summary>
        private bool InsertRowInRelationalTableType2Relation(string strTableName, string strTableNameUI, string strPK, string strFKMasterColumnName, string strFKMasterValue, string strFKDetailColumnName, string strFKDetailValue)
        {
            bool isSuccess = true;
            string strLog = "";
            string strInsert = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [" + EscapeSqlIdentifier(strFKMasterColumnName) + "], [" + EscapeSqlIdentifier(strFKDetailColumnName) + "])  values  ('" + EscapeSqlValue(strPK) + "', '" + EscapeSqlValue(strFKMasterValue) + "', '" + EscapeSqlValue(strFKDetailValue) + "')";
            isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strInsert, ref strLog));
            if (isSuccess)
            {
                m_iLogCounter ++;
                RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " row is added at all");
                RaisedLog(eLogType.Success, "Row is added in " + strTableNameUI);
            }
            else
                RaisedLog(eLogType.Error, "Cannot add row in " + strTableNameUI);

            return isSuccess;
        }

        /// <summary>
        /// Inserts one interface row: a new TF_Id, the FK to the command table's row, the FK to the
        /// detail row, and the Value text. Returns whether the insert succeeded.
        /// </summary>
        private bool InsertRowInRelationalTableType2Interface(string strTableName, string strTableNameUI, string strPK, string strFKRefColumnName, string strFKRefValue, string strFKDetailColumnName, string strFKDetailValue, string strValueColumnName, string strValueValue)
        {
            bool isSuccess = true;
            string strLog = "";
            string strInsert = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [" + EscapeSqlIdentifier(strFKRefColumnName) + "], [" + EscapeSqlIdentifier(strFKDetailColumnName) + "], [" + EscapeSqlIdentifier(strValueColumnName) + "])  values  ('" + EscapeSqlValue(strPK) + "', '" + EscapeSqlValue(strFKRefValue) + "', '" + EscapeSqlValue(strFKDetailValue) + "', '" + EscapeSqlValue(strValueValue) + "')";
            isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strInsert, ref strLog));
            if (isSuccess)
            {
                m_iLogCounter ++;
                RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " row is added at all");
                RaisedLog(eLogType.Success, "Row is added in " + strTableNameUI);
            }
            else
                RaisedLog(eLogType.Error, "Cannot add row in " + strTableNameUI);

            return isSuccess;
        }

        #endregion

        #region 3.Delete Data Entry Tools

        /// <summary>
        /// Empties the type 1 link table of each type 1 relation that has exactly one detail
        /// command, the same relations CreateRelationalTableType1InTF built tables for. Failures
        /// are only logged, exceptions are swallowed, and the method returns true.
        /// </summary>
        private bool DeleteDataFromRelationalTable1(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {
            clsUnlimitedCommand.clsDecodedUnlimitedCommandString commandTable1 = GetCommand(strUnlimitedCommandId);
            string strTableName1 = ""; string strTableUINameTFData = "";
            GetBaseOfCommand(ref strTableName1, ref strTableUINameTFData, commandTable1);
            
            try
            {
                for (int i = 0; i < listRelation.Count; i++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listCommandId = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, listRelation[i].m_strId);
                    if (listCommandId.Count == 1)
                    {
                        clsUnlimitedCommand.clsDecodedUnlimitedCommandString command2 = GetCommand(listCommandId[0].m_strId);
                        // The table name is built the same way as at creation, from the
                        // relation's data.
                        string strTableName = CreateRelationTableNameType1(listRelation[i].m_strId, listRelation[i].m_strData);
                        string strTableUIName = listRelation[i].m_strData;

                        // Deletes every row; no condition ties the delete to the command's own
                        // rows.
                        string strDeleteAll = "Delete from [" + EscapeSqlIdentifier(strTableName) + "]";
                            string strLog = "";
                            if (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strDeleteAll, ref strLog))
                                RaisedLog(eLogType.Success, "Delete all rows of " + strTableUIName);
                            else
                                RaisedLog(eLogType.Error, "Cannot delete rows of " + strTableUIName);
                    }
                }
            }
            catch { }

            return true;
        }

        /// <summary>
        /// Deletes every row of each relation's master table. isSuccess is set on every pass, so
        /// the result reflects the last relation's delete; with no relations it returns true. The
        /// same holds for the three methods below.
        /// </summary>
        private bool DeleteDataFromRelationalTable2_AsMaster(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {
            bool isSuccess = true;
            for (int i = 0; i < listRelation.Count; i++)
            {
                string strTableName = ""; string strTableUIName = ""; clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(strUnlimitedCommandId); GetBaseOfCommand(ref strTableName, ref strTableUIName, command);

                string strTableName1 = CreateRelationTableNameType2Master(listRelation[i].m_strId, listRelation[i].m_strData);
                string strLog = "";
                isSuccess = BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "delete from [dbo].[" + EscapeSqlIdentifier(strTableName1) + "]", ref strLog);
            }
            return isSuccess;
        }
        /// <summary>
        /// Same as the master version, for the _Detail tables.
        /// </summary>
        private bool DeleteDataFromRelationalTable2_AsDetail(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {
            bool isSuccess = true;
            for (int i = 0; i < listRelation.Count; i++)
            {
                string strTableName = ""; string strTableUIName = ""; clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(strUnlimitedCommandId); GetBaseOfCommand(ref strTableName, ref strTableUIName, command);

                string strTableName1 = CreateRelationTableNameType2Detail(listRelation[i].m_strId, listRelation[i].m_strData);
                string strLog = "";
                isSuccess = BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "delete from [dbo].[" + EscapeSqlIdentifier(strTableName1) + "]", ref strLog);
            }
            return isSuccess;
        }

        /// <summary>
        /// Same pattern for the master-detail link tables.
        /// </summary>
        private bool DeleteDataFromRelationalTable2_Relation(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {
            bool isSuccess = true;
            for (int i = 0; i < listRelation.Count; i++)
            {
                string strTableName = ""; string strTableUIName = ""; clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(strUnlimitedCommandId); GetBaseOfCommand(ref strTableName, ref strTableUIName, command);

                string strTableName1 = CreateRelationTableNameType2Relation(listRelation[i].m_strId, listRelation[i].m_strData);
                string strLog = "";
                isSuccess = BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "delete from [dbo].[" + EscapeSqlIdentifier(strTableName1) + "]", ref strLog);
            }
            return isSuccess;
        }

        /// <summary>
        /// Same pattern for the interface tables, whose names also need the command's base node
        /// name.
        /// </summary>
        private bool DeleteDataFromRelationalTable2_Interface(string strUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelation)
        {
            bool isSuccess = true;
            for (int i = 0; i < listRelation.Count; i++)
            {
                string strTableName = ""; string strTableUIName = ""; clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(strUnlimitedCommandId); GetBaseOfCommand(ref strTableName, ref strTableUIName, command);

                // GetBaseOfCommand put the base node's name into strTableUIName, the same value
                // creation used as the interface reference, so the rebuilt name matches the
                // created table.
                string strRefTableInterface = strTableUIName;
                string strTableName1 = CreateRelationTableNameType2Interface(strRefTableInterface, listRelation[i].m_strId, listRelation[i].m_strData);
                string strLog = "";
                isSuccess = BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, "delete from [dbo].[" + EscapeSqlIdentifier(strTableName1) + "]", ref strLog);
            }
            return isSuccess;
        }

        #endregion

        #region 5.LIMITED Tools For Hz table

        /// <summary>
        /// Collects the table nodes of a command and of every command below it through four kinds
        /// of child link, walking them recursively. The results are merged with listComparer so a
        /// table reached by two paths is listed once.
        /// </summary>
        public List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetAllHorizontalTableList(string strUnlimitedCommandId)
        {
			DraleDor.clsListComparer listComparer = new DraleDor.clsListComparer();
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3");

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUcType2AsDetail = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "d7627791-0afa-475f-8a13-c552bcb066ed");
            for (int i = 0; i < listUcType2AsDetail.Count; i++)
            {
                listResult = listResult.Union(GetAllHorizontalTableList(listUcType2AsDetail[i].m_strId), listComparer).ToList();
            }

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUcType2InterfaceAsMaster = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "b03c1060-7e4d-4b69-9a8c-f7006d192975");
            for (int i = 0; i < listUcType2InterfaceAsMaster.Count; i++)
            {
                listResult = listResult.Union(GetAllHorizontalTableList(listUcType2InterfaceAsMaster[i].m_strId), listComparer).ToList();
            }

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandRelative = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
            for (int i = 0; i < listUnlimitedCommandRelative.Count; i++)
            {
                listResult = listResult.Union(GetAllHorizontalTableList(listUnlimitedCommandRelative[i].m_strId), listComparer).ToList();
            }

			List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
			for (int i = 0; i < listValidData.Count; i++)
			{
				listResult = listResult.Union(GetAllHorizontalTableList(listValidData[i].m_strId), listComparer).ToList();
			}

            return listResult;
        }

        #endregion

        #region x.Sub Thread Starters

        /// <summary>
        /// Each public starter runs its job on a new Thread and returns at once; the caller gets no
        /// result and no exception from the job. These threads are foreground threads, so the
        /// process stays alive until the job ends.
        /// </summary>
        public void DeleteAndCreateHZTablesFromSite(string strUnlimitedCommandId, string strSiteConnectionString, string strSiteDatabaseName)
        {
            Thread thJob = new Thread(() => th_DeleteAndCreateHZTablesFromSite(strUnlimitedCommandId, strSiteConnectionString, strSiteDatabaseName));
            thJob.Start();
        }

        /// <summary>
        /// Starts metadata creation in TF for the command and its children.
        /// </summary>
        public void CreateUnlilitedCommandTablesInTF(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_CreateUnlilitedCommandTablesInTF(strUnlimitedCommandId));
            thJob.Start();
        }
        /// <summary>
        /// Starts removal of the command's TF metadata.
        /// </summary>
        public void DeleteUnlimitedCommandTableFromTF(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_DeleteUnlimitedCommandTableFromTF(strUnlimitedCommandId));
            thJob.Start();
        }
        /// <summary>
        /// Starts creation of the SQL tables scripted from the command's TF table nodes.
        /// </summary>
        public void CreateUnlimitedCommandTablesInSQL(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_CreateUnlimitedCommandTablesInSQL(strUnlimitedCommandId));
            thJob.Start();
        }
        /// <summary>
        /// Starts dropping the command's SQL tables, after their FKs.
        /// </summary>
        public void DeleteUnlimitedCommandTableFromSQL(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_DeleteUnlimitedCommandTableFromSQL(strUnlimitedCommandId));
            thJob.Start();
        }
        /// <summary>
        /// Starts filling the created tables with rows.
        /// </summary>
        public void DataEntry(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_DataEntry(strUnlimitedCommandId));
            thJob.Start();
        }
        /// <summary>
        /// Starts deleting the rows of the command's tables.
        /// </summary>
        public void DeleteData(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_DeleteData(strUnlimitedCommandId));
            thJob.Start();
        }

        /// <summary>
        /// Starts TF creation, SQL creation and data entry in that order on one thread.
        /// </summary>
        public void CreateUnlimitedCommandIn_TF_Sql_DataEntry(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_CreateUnlimitedCommand_TF_Sql_DataEntry(strUnlimitedCommandId));
            thJob.Start();
        }
        /// <summary>
        /// Starts row deletion, SQL drop and TF removal in that order on one thread.
        /// </summary>
        public void DeleteUnlimitedCommand_DeleteData_Sql_TF(string strUnlimitedCommandId)
        {
            Thread thJob = new Thread(() => th_DeleteUnlimitedCommand_DeleteData_Sql_TF(strUnlimitedCommandId));
            thJob.Start();
        }

        #endregion

        #region x.Threads

        /// <summary>
        /// The th_ wrappers open the report form's progress state before the job and close it
        /// after; if the job throws, Finish is not reached.
        /// </summary>
        void th_DeleteAndCreateHZTablesFromSite(string strUnlimitedCommandId, string strSiteConnectionString, string strSiteDatabaseName)
        {
            m_frmReport?.Start("Delete and Create HZ Tables from Site...");
            thJob_DeleteAndCreateHZTablesFromSite(strUnlimitedCommandId, strSiteConnectionString, strSiteDatabaseName);
            m_frmReport?.Finish();
        }

        void th_CreateUnlilitedCommandTablesInTF(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Create Horizontal Table in TF");
            thJob_CreateUnlilitedCommandTablesInTF(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }
        void th_DeleteUnlimitedCommandTableFromTF(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Delete Horizontal Table from TF");
            thJob_DeleteUnlimitedCommandTableFromTF(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }
        void th_CreateUnlimitedCommandTablesInSQL(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Create Horizontal Table in SQL");
            thJob_CreateUnlimitedCommandTablesInSQL(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }

        void th_DeleteUnlimitedCommandTableFromSQL(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Delete Horizontal Table from SQL");
            thJob_DeleteUnlimitedCommandTableFromSQL(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }
        void th_DataEntry(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("DataEntry");
            thJob_DataEntry(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }

        void th_DeleteData(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Delete Data");
            thJob_DeleteData(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }

        /// <summary>
        /// thJob_CreateUnlimitedCommand_TF_Sql_DataEntry calls Start and Finish on the form as
        /// well, so this job starts and finishes the form twice.
        /// </summary>
        void th_CreateUnlimitedCommand_TF_Sql_DataEntry(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Create in TF & Sql & DataEntry");
            thJob_CreateUnlimitedCommand_TF_Sql_DataEntry(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }
        void th_DeleteUnlimitedCommand_DeleteData_Sql_TF(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Delete Data & Sql & TF");
            thJob_DeleteUnlimitedCommand_DeleteData_Sql_TF(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }

        #endregion

        #region x.Jobs

        /// <summary>
        /// Rebuilds the command's tables on the site database: drops them there first, then creates
        /// them there. The TF metadata is still read through m_TFMng on the main connection.
        /// </summary>
        void thJob_DeleteAndCreateHZTablesFromSite(string strUnlimitedCommandId, string strSiteConnectionString, string strSiteDatabaseName)
        {
            thJob_DeleteUnlimitedCommandTableFromSQL(strUnlimitedCommandId, true, strSiteConnectionString);
            thJob_CreateUnlimitedCommandTablesInSQL(strUnlimitedCommandId, true, strSiteConnectionString);
        }
        
        /// <summary>
        /// Entry point for TF creation. A new category is created per run, named by the first node
        /// under the fixed relation id, or "Label" if there is none. All type 1 and type 2
        /// relations are gathered once and passed down the whole recursion.
        /// </summary>
        void thJob_CreateUnlilitedCommandTablesInTF(string strUnlimitedCommandId)
        {
            m_iLogCounter = 1;
            string strCategoryId = BRADATEC.clsGeneralTools.CreateGuid();
            string strCategoryName = "Label";
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd");
            if (listResult.Count != 0)
            {
                strCategoryName = listResult[0].m_strData;
            }
            m_TFMng.InsertCategoryInTF(strCategoryId, strCategoryName);
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1 = m_TFMng.FindAllRelation_Type1(strUnlimitedCommandId);
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2 = m_TFMng.FindAllRelation_Type2(strUnlimitedCommandId);
            // Only the top call has bFirstCommand true, so only the root table gets type 1 and
            // type 2 relational tables. With no reference table and no relatives, any "R" slot in
            // the root command yields no results.
            Job_CreateUnlimitedCommandTablesInTF(true, strUnlimitedCommandId, strCategoryId, listAllRelationType1, listAllRelationType2, "", "", "", "", "", "", new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>());
        }
        void thJob_DeleteUnlimitedCommandTableFromTF(string strUnlimitedCommandId)
        {
            m_iLogCounter = 1;
            Job_DeleteUnlimitedCommandTableFromTF(strUnlimitedCommandId);
        }


        /// <summary>
        /// Creates all tables first and runs the collected FK statements afterwards, so an FK can
        /// reference a table created later in the walk. The recursion fills strFK with statements
        /// separated by " GO ", which are split and run one at a time here.
        /// </summary>
        private void thJob_CreateUnlimitedCommandTablesInSQL(string strUnlimitedCommandId, bool bSite = false, string strSiteConnectionString = "")
        {
            m_iLogCounter = 1;
            string strFK = "";
            Job_CreateUnlimitedCommandTablesInSQL(strUnlimitedCommandId,ref strFK, bSite, strSiteConnectionString);
            string[] str = strFK.Split(new string[] { "GO" }, StringSplitOptions.RemoveEmptyEntries);
            bool isSuccess = true;
            for (int i = 0; i < str.Count();i++ )
            {
                string strlog = "";
                string strFKItem = str[i].Replace("\r", " ").Replace("\n", " ").Replace("\t", " ").Trim();
                if (strFKItem.Length != 0)
                {
                    // Site jobs run the FK statements on the site connection, the same one their
                    // tables were created on.
                    isSuccess = BRADATEC.clsGeneralTools.ExecuteCommand(bSite ? strSiteConnectionString : m_strConnectionString, strFKItem, ref strlog);
                    if(isSuccess)
                        RaisedLog(eLogType.Success, (i + 1).ToString() + " Fk is created Successfully");
                    else
                        RaisedLog(eLogType.Error, "Error in FK creation : " + strlog);

                }
            }
        }

        /// <summary>
        /// All FKs are dropped before any table, so the tables can then be dropped in any order
        /// without FK conflicts. The counter restarts for the drop phase.
        /// </summary>
        void thJob_DeleteUnlimitedCommandTableFromSQL(string strUnlimitedCommandId, bool bSite = false, string strSiteConnectionString = "")
        {
            m_iLogCounter = 1;
            Job_DeleteAllFkFromSql(strUnlimitedCommandId, bSite, strSiteConnectionString);
            m_iLogCounter = 1;
            Job_DeleteUnlimitedCommandTableFromSQL(strUnlimitedCommandId, bSite, strSiteConnectionString);
        }
        
		/// <summary>
		/// Row order matters: the horizontal tables are filled first because the type 1 and type 2
		/// steps look up rows there through GetPKColumnValue.
		/// </summary>
		void thJob_DataEntry(string strUnlimitedCommandId)
		{
            m_iLogCounter = 1;
			List <DraleDor.clsSharedColumnTelsaFrameWork_CacheRow > listAllRelationType1 = m_TFMng.FindAllRelation_Type1(strUnlimitedCommandId);
            List <DraleDor.clsSharedColumnTelsaFrameWork_CacheRow > listAllRelationType2 = m_TFMng.FindAllRelation_Type2(strUnlimitedCommandId);
			Job_DataEntryToTables(strUnlimitedCommandId, "", listAllRelationType1, listAllRelationType2, "", "", "", "");
			DataEntryToRelationalTableType1(strUnlimitedCommandId, listAllRelationType1);
            // listAllRelationType2 is passed as the relations to fill and again as the type 2 list
            // used for relation column splits.
            DataEntryToRelationalTableType2 (strUnlimitedCommandId, listAllRelationType2, listAllRelationType1, listAllRelationType2);
		}
        
		/// <summary>
		/// Rows are deleted in an order that removes referencing rows first: type 1 links,
		/// interfaces and master-detail links, then the horizontal tables, which hold FKs to the
		/// master tables, and last the detail and master tables.
		/// </summary>
		void thJob_DeleteData(string strUnlimitedCommandId)
		{
            m_iLogCounter = 1;
			List <DraleDor.clsSharedColumnTelsaFrameWork_CacheRow > listAllRelationType1 = m_TFMng.FindAllRelation_Type1(strUnlimitedCommandId);
            List <DraleDor.clsSharedColumnTelsaFrameWork_CacheRow > listAllRelationType2 = m_TFMng.FindAllRelation_Type2(strUnlimitedCommandId);
			DeleteDataFromRelationalTable1(strUnlimitedCommandId, listAllRelationType1);
			DeleteDataFromRelationalTable2_Interface(strUnlimitedCommandId, listAllRelationType2);
			DeleteDataFromRelationalTable2_Relation(strUnlimitedCommandId, listAllRelationType2);
			Job_DeleteData(strUnlimitedCommandId);
			DeleteDataFromRelationalTable2_AsDetail(strUnlimitedCommandId, listAllRelationType2);
			DeleteDataFromRelationalTable2_AsMaster(strUnlimitedCommandId, listAllRelationType2);
		}

        /// <summary>
        /// Runs the three creation jobs back to back on the calling thread; each resets
        /// m_iLogCounter to 1.
        /// </summary>
        void thJob_CreateUnlimitedCommand_TF_Sql_DataEntry(string strUnlimitedCommandId)
        {
            m_frmReport?.Start("Create in TF & Sql & DataEntry");
            thJob_CreateUnlilitedCommandTablesInTF(strUnlimitedCommandId);
            thJob_CreateUnlimitedCommandTablesInSQL(strUnlimitedCommandId);
            thJob_DataEntry(strUnlimitedCommandId);
            m_frmReport?.Finish();
        }
        /// <summary>
        /// Reverse of the combined creation: rows first, then SQL tables, then TF metadata, each
        /// resetting m_iLogCounter.
        /// </summary>
        void thJob_DeleteUnlimitedCommand_DeleteData_Sql_TF(string strUnlimitedCommandId)
        {
            thJob_DeleteData(strUnlimitedCommandId);
            thJob_DeleteUnlimitedCommandTableFromSQL(strUnlimitedCommandId);
            thJob_DeleteUnlimitedCommandTableFromTF(strUnlimitedCommandId);
        }

        #endregion

        #region xx.other

        /// <summary>
        /// Core of TF creation for one command and, recursively, its children. The command is run
        /// against the relatives to get its rows. Its table is reused if it exists, or created with
        /// a PK plus either Data-type columns or an FK to a valid data table. It is then linked to
        /// the command, given property and relation columns, given an FK back to the parent table
        /// for a child, and each normal relation spawns a child command built the same way.
        /// Exceptions end the call with false.
        /// </summary>
        private bool Job_CreateUnlimitedCommandTablesInTF(bool bFirstCommand, string strUnlimitedCommandId, string strCategoryId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2, string strRefRelationId, string strRefTableId, string strRefTableName, string strRefTableUIName, string strRefColId, string strRefShowFeildColId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelativeId1)
        {
            string strError = "";
            try
            {
                clsUnlimitedCommand.clsDecodedUnlimitedCommandString c = GetCommand(strUnlimitedCommandId);
                // A null decode result skips all work and still returns true.
                if (c != null)
                {
                    string strNodeId = ""; string strNodeValue = "";
                    GetBaseOfCommand(ref strNodeId, ref strNodeValue, c);

                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindValidData(strNodeId);

                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                    // The relatives are the parent's result nodes, which fill the command's "R"
                    // slots; the root passes an empty list.
                    listResult = ExecuteUnlimitedCommand_(ref c, listRelativeId1);

                    string strTableName = CreateTableName(c);
                    // The UI name is the base node's name; children later name their FK back to
                    // this table from it, for example "FK_Person".
                    string strTableUIName = strNodeValue;
                    string strExTableId = m_TFMng.CheckTableInTF(strTableName);

					string strPKColumnId = "";
					string strDataColumnId = "";
					string strColumnRelationId = "";
					if (strExTableId.Length == 0)
					{
						strExTableId = BRADATEC.clsGeneralTools.CreateGuid();
						strColumnRelationId = BRADATEC.clsGeneralTools.CreateGuid();
						if (m_TFMng.InsertTableInTF(strCategoryId, strExTableId, strTableName, strTableUIName, strColumnRelationId))
						{
							m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is inserted in TF : " + strTableUIName);

							m_TFMng.InsertPKColumn(strColumnRelationId, ref strPKColumnId);
							// Without valid data nodes the table stores node id, data and order
							// itself. With them, it stores an FK to the valid data table plus
							// Order instead; Job_DataEntryToTables makes the same choice when
							// inserting rows.
							if (listValidData.Count == 0)
							{
								m_TFMng.InsertFirst3Column(strColumnRelationId, ref strDataColumnId);
							}
							else
							{
								string strColumnTableHostUIName = CreateValidDataTableNameUI(strNodeValue);
								string strRefUITableValidata = "";
								string strPKValidata = "";
								// CreateValidDataTable writes the valid data table's PK column id
								// into its first ref argument and its Data column id into the
								// second, so strRefUITableValidata holds the PK column id and
								// strPKValidata the Data column id; they go to InsertFKColumn in
								// that order.
								CreateValidDataTable(strNodeId, strUnlimitedCommandId, strCategoryId, ref strRefUITableValidata, ref strPKValidata, listValidData, listAllRelationType1, listAllRelationType2);
								m_TFMng.InsertFKColumn(strColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strColumnTableHostUIName), strRefUITableValidata, strPKValidata, strColumnTableHostUIName);
								m_TFMng.InsertOrderColumn(strColumnRelationId);
							}
                            if (bFirstCommand)
                            {
								string strRelationTableId = BRADATEC.clsGeneralTools.CreateGuid();
								// Relational tables are built only for the root and only right
								// after its table is created, since they look up this table by
								// name.
								CreateRelationalTableType1InTF(strUnlimitedCommandId, strCategoryId, strRelationTableId, listAllRelationType1);

								string strRelation2TableId = BRADATEC.clsGeneralTools.CreateGuid();
								string strTableUINameMaster = "";
								string strPKColumnIdMaster = "";
								string strDataColumnIdMaster = "";
								CreateRelationalTableType2InTF(strUnlimitedCommandId, strCategoryId, strRelation2TableId, listAllRelationType2, strNodeValue, strPKColumnId, strDataColumnId, ref strTableUINameMaster, ref strPKColumnIdMaster, ref strDataColumnIdMaster,listAllRelationType1, listAllRelationType2);
								// An FK to the master table is added only when a type 2 relation
								// exists. Without one, strTableUINameMaster would still be empty.
								if (listAllRelationType2.Count != 0)
									m_TFMng.InsertFKColumn(strColumnRelationId, BRADATEC.clsGeneralTools.CreateGuid(), CreateFKColumnName(strTableUINameMaster), strPKColumnIdMaster, strDataColumnIdMaster, strTableUINameMaster);
                            }
                        }
                        else
                        {
                            RaisedLog(eLogType.Error, "Cannot table insert in TF : " + strTableUIName);
                        }
                    }
                    else
                    {
                    	// Existing table: its column set and key ids are read back so the column
                    	// and child steps below can extend it.
                    	strColumnRelationId = m_TFMng.FindColumnRelationId(strExTableId);
						strPKColumnId = m_TFMng.FindPKColumnId(strExTableId);
						strDataColumnId = m_TFMng.FindDataColumnId(strExTableId);
                    }

                    // The table is linked to the command only if the command has no table link
                    // yet.
                    if (!m_TFMng.HasTableRelation(strUnlimitedCommandId))
                    {
                        m_TFMng.InsertTableToUnlimitedCommand(strUnlimitedCommandId, strExTableId);
                    }


                    // create WithProperty-Column
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listResult);
                    // Property and relation columns are checked for existing tables too, so new
                    // properties found in the current results gain columns on a later run.
                    CreateWithPropertyColumn(listProperty, listResult, strExTableId, strColumnRelationId);

                    // create WithSingleRelation-Column
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listResult, ref listFKRelation, listAllRelationType1, listAllRelationType2);
                    // create Relation-Column (Ex:HZTable , ...)
                    CreateWithRelationColumn(listFKRelation,strUnlimitedCommandId, strCategoryId, strExTableId, strColumnRelationId, listAllRelationType1, listAllRelationType2);

                    // create related command
                    string strUnCmdId = "";
                    if (listAllRelation_Normal.Count > 0)
                    {
                        m_TFMng.InsertOtherTableRelationToUnlimitedCommand(strUnlimitedCommandId, ref strUnCmdId);
                    }

                    // A child table gets an FK to its parent table named after the parent's UI
                    // name, referencing the parent's PK and showing its Data column; an existing
                    // column of that name is kept.
                    if (strRefRelationId.Length != 0) // is child
                    {
                        string strColumnTableHostName = CreateFKColumnName(strRefTableUIName);
                        string strExColId = m_TFMng.CheckColumnInTF(strExTableId, strColumnTableHostName);
                        if (strExColId.Length == 0)
                        {
                            strExColId = BRADATEC.clsGeneralTools.CreateGuid();
                            m_TFMng.InsertFKColumn(strColumnRelationId, strExColId, strColumnTableHostName, strRefColId, strRefShowFeildColId, strRefTableUIName);
                        }
                        else
                        {
                            // table host is exist
                        }
                    }

                    for (int i = 0; i < listAllRelation_Normal.Count; i++)
                    {
                        string strREUnCmdRelationId = "";
                        m_TFMng.InsertUnlimitedCommandRelationToUnlimitedCommand(clsTFTools.enumCommandType.eDetailOfRelation, strUnCmdId, listAllRelation_Normal[i].m_strId, ref strREUnCmdRelationId);
                        string strFKColumnNameId = BRADATEC.clsGeneralTools.CreateGuid();
                        // Children receive this table as parent and this command's results as
                        // relatives, so their "R" slots are filled from these rows.
                        Job_CreateUnlimitedCommandTablesInTF(false, strREUnCmdRelationId, strCategoryId , listAllRelationType1,listAllRelationType2,listAllRelation_Normal[i].m_strId, strExTableId, strTableName, strTableUIName, strPKColumnId, strDataColumnId,listResult);
                    }
                }
                return true;
            }
            catch (Exception exc)
            {
                strError = exc.Message;
                return false;
            }
        }

        /// <summary>
        /// Removes a command's TF metadata bottom-up. Children under three kinds of link are
        /// handled first, then the command's table nodes are deleted and logged, then children
        /// under the fourth kind. Last, the child command nodes themselves are deleted. Returns
        /// false if any delete failed or threw.
        /// </summary>
        private bool Job_DeleteUnlimitedCommandTableFromTF(string strUnlimitedCommandId)
        {
            string strError = "";
            try
            {
                bool isSuccess = true;


				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUcAsMaster = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
				for (int j = 0; j < listUcAsMaster.Count; j++)
				{
					isSuccess &= (Job_DeleteUnlimitedCommandTableFromTF(listUcAsMaster[j].m_strId));
				}

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUcType2Master = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "b03c1060-7e4d-4b69-9a8c-f7006d192975");
                for (int j = 0; j < listUcType2Master.Count; j++)
                {
                    isSuccess &= (Job_DeleteUnlimitedCommandTableFromTF(listUcType2Master[j].m_strId));
                }

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUcType2Relation = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
                for (int j = 0; j < listUcType2Relation.Count; j++)
                {
                    isSuccess &= (Job_DeleteUnlimitedCommandTableFromTF(listUcType2Relation[j].m_strId));
                }

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listNodes = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3");

                for (int j = 0; j < listNodes.Count; j++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listTableName = m_TFMng.FindDetailOfRelation(listNodes[j].m_strId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd");

                    bool flag = false;
                    TFUITools.clsDelete deleteOp1 = new TFUITools.clsDelete(m_strConnectionString);
                    // clsDelete.Delete is called with three fixed ids and the node id wrapped in
                    // single quotes; its return value and the flag it sets are both folded into
                    // isSuccess.
                    if (deleteOp1.Delete("ae1f027d-915b-4b8e-8697-2c41b9331e27", "6e7b3d93-2d63-46b9-9bdf-5f0220832f76", "0c9a9762-32f7-423d-8121-857e79f673e7", "'" + listNodes[j].m_strId + "'", ref flag, false))
                    {
                        isSuccess &= (flag);
                    }
                    else
                    {
                        strError = "Deleted with error.";
                        isSuccess = false;
                    }
                    // The message depends on isSuccess for the whole call so far, not only on this
                    // table.
                    if (isSuccess)
                    {
                        m_iLogCounter ++;
                        // The shown name is the single node under the fixed relation id when there
                        // is exactly one, otherwise the table node's own data; the SQL jobs below
                        // pick names the same way.
                        RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is deleted from TF : " + (listTableName.Count != 1 ? listNodes[j].m_strData : listTableName[0].m_strData));
                    }
                    else
                    {
                        RaisedLog(eLogType.Error, "Cannot delete table from TF : " + (listTableName.Count != 1 ? listNodes[j].m_strData : listTableName[0].m_strData));
                    }


                }

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUcType2AsDetail = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "d7627791-0afa-475f-8a13-c552bcb066ed");
                for (int j = 0; j < listUcType2AsDetail.Count; j++)
                {
                    isSuccess &= (Job_DeleteUnlimitedCommandTableFromTF(listUcType2AsDetail[j].m_strId));
                }


                // A second pass calls Delete for the same table nodes; its result only feeds
                // isSuccess and is not logged.
                for (int i = 0; i < listNodes.Count; i++)
                {
                    bool flag = false;
                    TFUITools.clsDelete deleteOp1 = new TFUITools.clsDelete(m_strConnectionString);
                    if (deleteOp1.Delete("ae1f027d-915b-4b8e-8697-2c41b9331e27", "6e7b3d93-2d63-46b9-9bdf-5f0220832f76", "0c9a9762-32f7-423d-8121-857e79f673e7", "'" + listNodes[i].m_strId + "'", ref flag, false))
                    {
                        isSuccess &= (flag);
                    }
                    else
                    {
                        strError = "Deleted with error.";
                        isSuccess = false;
                    }
                }
                // The child command nodes are deleted after their own subtrees were removed above.
                for (int i = 0; i < listUcType2Relation.Count; i++)
                {
                    bool flag = false;
                    TFUITools.clsDelete deleteOp1 = new TFUITools.clsDelete(m_strConnectionString);
                    if (deleteOp1.Delete("ae1f027d-915b-4b8e-8697-2c41b9331e27", "6e7b3d93-2d63-46b9-9bdf-5f0220832f76", "0c9a9762-32f7-423d-8121-857e79f673e7", "'" + listUcType2Relation[i].m_strId + "'", ref flag, false))
                    {
                        isSuccess &= (flag);
                    }
                    else
                    {
                        strError = "Deleted with error.";
                        isSuccess = false;
                    }
                }
                for (int i = 0; i < listUcType2Master.Count; i++)
                {
                    bool flag = false;
                    TFUITools.clsDelete deleteOp1 = new TFUITools.clsDelete(m_strConnectionString);
                    if (deleteOp1.Delete("ae1f027d-915b-4b8e-8697-2c41b9331e27", "6e7b3d93-2d63-46b9-9bdf-5f0220832f76", "0c9a9762-32f7-423d-8121-857e79f673e7", "'" + listUcType2Master[i].m_strId + "'", ref flag, false))
                    {
                        isSuccess &= (flag);
                    }
                    else
                    {
                        strError = "Deleted with error.";
                        isSuccess = false;
                    }
                }
                for (int i = 0; i < listUcType2AsDetail.Count; i++)
                {
                    bool flag = false;
                    TFUITools.clsDelete deleteOp1 = new TFUITools.clsDelete(m_strConnectionString);
                    if (deleteOp1.Delete("ae1f027d-915b-4b8e-8697-2c41b9331e27", "6e7b3d93-2d63-46b9-9bdf-5f0220832f76", "0c9a9762-32f7-423d-8121-857e79f673e7", "'" + listUcType2AsDetail[i].m_strId + "'", ref flag, false))
                    {
                        isSuccess &= (flag);
                    }
                    else
                    {
                        strError = "Deleted with error.";
                        isSuccess = false;
                    }
                }

				for (int i = 0; i < listUcAsMaster.Count; i++)
				{
					bool flag = false;
					TFUITools.clsDelete deleteOp1 = new TFUITools.clsDelete(m_strConnectionString);
					if (deleteOp1.Delete("ae1f027d-915b-4b8e-8697-2c41b9331e27", "6e7b3d93-2d63-46b9-9bdf-5f0220832f76", "0c9a9762-32f7-423d-8121-857e79f673e7", "'" + listUcAsMaster[i].m_strId + "'", ref flag, false))
					{
						isSuccess &= (flag);
					}
					else
					{
						strError = "Deleted with error.";
						isSuccess = false;
					}
				}
                return isSuccess;
            }
            catch (Exception exc)
            {
                strError = exc.Message;
                return false;
            }
        }

        /// <summary>
        /// Creates the SQL tables of a command and of its children. Each table node is scripted by
        /// TFDBScriptGenerator, plain statements run at once, and statements holding both "FOREIGN
        /// KEY" and "REFERENCES" are appended to strFK. The ref strFK is shared down the recursion,
        /// so the caller can run every FK after all tables exist. Returns false when a statement
        /// fails, an exception occurs, or the command has no table and no child links.
        /// </summary>
        private bool Job_CreateUnlimitedCommandTablesInSQL(string strUnlimitedCommandId, ref string strFK, bool bSite, string strSiteConnectionString)
        {
            string strError = "";
            try
            {
                bool isSuccess = true;


                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2InterfaceAsDetail = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "b03c1060-7e4d-4b69-9a8c-f7006d192975");
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2Interface = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandValidData = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "d7627791-0afa-475f-8a13-c552bcb066ed");
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandHZs = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"); // HZs(in this unlimitedCommand)
                DraleDor.clsListComparer listComparer = new DraleDor.clsListComparer();
                for (int j = 0; j < listUnlimitedCommandHZs.Count; j++)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listTableName = m_TFMng.FindDetailOfRelation(listUnlimitedCommandHZs[j].m_strId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd");
                    string strTableNodeId = listUnlimitedCommandHZs[j].m_strId;

                    string strScript = "";
                    // The generator is built on the main connection and, for site jobs, the site
                    // connection as its second argument; the create statements then run on that
                    // same target connection.
                    TFDBScriptGenerator.clsMain m = new TFDBScriptGenerator.clsMain(m_strConnectionString, bSite ? strSiteConnectionString: m_strConnectionString, false);
                    m.GetTableScript(strTableNodeId, ref strScript,false,false, "", TFDBScriptGenerator.clsMain.enumTableCreateType.CreateTable, TFDBScriptGenerator.clsMain.enumScriptType.CreateTable,true,true);

                    // The generated script uses "GO" as a batch separator. The server does not
                    // accept that word, so the script is cut into separate commands here. The
                    // split matches "GO" only as a whole word, so a longer name holding it is kept.
                    string[] list = Regex.Split(strScript, @"\bGO\b");
                    for (int i = 0; i < list.Count(); i++)
                    {
                        string strlog = "";
                        string strQuery = list[i].Replace("\r", " ").Replace("\n", " ").Replace("\t", " ").Trim();
                        if (strQuery.Length != 0)
                        {
                            // FK statements are held back with a " GO " separator, which
                            // thJob_CreateUnlimitedCommandTablesInSQL splits on later.
                            if (strQuery.ToUpper().Contains("FOREIGN KEY") && strQuery.ToUpper().Contains("REFERENCES"))
                                strFK += strQuery + Environment.NewLine + " GO " + Environment.NewLine;
                            else
                                isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(bSite ? strSiteConnectionString : m_strConnectionString, strQuery, ref strlog));
                        }
                    }
                    // As in the TF delete, the message depends on isSuccess for all tables so far
                    // in this call.
                    if (isSuccess)
                    {
                        m_iLogCounter ++;
                        RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is created in sql : " + (listTableName.Count != 1 ? listUnlimitedCommandHZs[j].m_strData : listTableName[0].m_strData));
                    }
                    else
                    {
                        RaisedLog(eLogType.Error, "Cannot create table in sql : " + (listTableName.Count != 1 ? listUnlimitedCommandHZs[j].m_strData : listTableName[0].m_strData));
                    }
                }
                // The child commands are created when this command has a table or any child
                // entry. With neither, the method stops here and returns false.
                if (listUnlimitedCommandHZs.Count > 0 || listUnlimitedCommandType2InterfaceAsDetail.Count > 0 || listUnlimitedCommandValidData.Count > 0 || listUnlimitedCommandType2Interface.Count > 0 || m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65").Count > 0)
                {
					// Valid data commands are created before the other child kinds, and their FKs
					// join the same strFK.
					for (int i = 0; i < listUnlimitedCommandValidData.Count; i++)
					{
						isSuccess &= (Job_CreateUnlimitedCommandTablesInSQL(listUnlimitedCommandValidData[i].m_strId, ref strFK, bSite, strSiteConnectionString));
					}

                    for (int i = 0; i < listUnlimitedCommandType2InterfaceAsDetail.Count; i++)
                    {
                        isSuccess &= (Job_CreateUnlimitedCommandTablesInSQL(listUnlimitedCommandType2InterfaceAsDetail[i].m_strId, ref strFK, bSite, strSiteConnectionString));
                    }

                    for (int i = 0; i < listUnlimitedCommandType2Interface.Count; i++)
                    {
                        isSuccess &= (Job_CreateUnlimitedCommandTablesInSQL(listUnlimitedCommandType2Interface[i].m_strId, ref strFK, bSite, strSiteConnectionString));
                    }

                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandRelative = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
                    for (int i = 0; i < listUnlimitedCommandRelative.Count; i++)
                    {
                        isSuccess &= (Job_CreateUnlimitedCommandTablesInSQL(listUnlimitedCommandRelative[i].m_strId, ref strFK, bSite, strSiteConnectionString));
                    }
                    return isSuccess;
                }
                else
                {
                    // strError is a local; its text is not passed on, so the caller only sees
                    // false.
                    strError = "There are no table for UnlimitedCommand : " + m_TFMng.GetData(strUnlimitedCommandId);
                    return false;
                }
                
            }
            catch (Exception exc)
            {
                strError = exc.Message;
                return false;
            }
        }


        /// <summary>
        /// Drops every FK of the command's tables and of all its children through four kinds of
        /// child link, on the site or main connection. Unlike the other Job_ methods it has no
        /// try/catch, so an exception ends the whole thread's job.
        /// </summary>
        private bool Job_DeleteAllFkFromSql(string strUnlimitedCommandId, bool bSite, string strSiteConnectionString)
        {
            bool isSuccess = true;

            // HZs(in this unlimitedCommand)
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandHZs = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"); 
            for (int i = 0; i < listUnlimitedCommandHZs.Count; i++)
            {
                // The SQL table name is taken from the table node's data, the same name the drop
                // and row delete use.
                string strTableName = listUnlimitedCommandHZs[i].m_strData;
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listTableName = m_TFMng.FindDetailOfRelation(listUnlimitedCommandHZs[i].m_strId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd");
                
                // The drop script for a table's FKs comes from GenerateAlterTableDeleteAllFKScript
                // and is run as one command.
                string strScript = BRADATEC.clsGenerateScript.GenerateAlterTableDeleteAllFKScript(strTableName);
                string strLog = "";
                isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(bSite ? strSiteConnectionString : m_strConnectionString,strScript, ref strLog));
                if (isSuccess)
                {
                    m_iLogCounter ++;
                    RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + "All Fk is deleted in sql of table : " + (listTableName.Count != 1 ? listUnlimitedCommandHZs[i].m_strData : listTableName[0].m_strData));
                }
                else
                {
                    RaisedLog(eLogType.Error, "Cannot delete all Fk in table : " + (listTableName.Count != 1 ? listUnlimitedCommandHZs[i].m_strData : listTableName[0].m_strData));
                }
            }

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandValidData = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
            for (int i = 0; i < listUnlimitedCommandValidData.Count; i++)
            {
                isSuccess &= (Job_DeleteAllFkFromSql(listUnlimitedCommandValidData[i].m_strId, bSite, strSiteConnectionString));
            }

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2InterfaceAsDetail = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "b03c1060-7e4d-4b69-9a8c-f7006d192975");
            for (int i = 0; i < listUnlimitedCommandType2InterfaceAsDetail.Count; i++)
            {
                isSuccess &= (Job_DeleteAllFkFromSql(listUnlimitedCommandType2InterfaceAsDetail[i].m_strId, bSite, strSiteConnectionString));
            }

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2Interface = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
            for (int i = 0; i < listUnlimitedCommandType2Interface.Count; i++)
            {
                isSuccess &= (Job_DeleteAllFkFromSql(listUnlimitedCommandType2Interface[i].m_strId, bSite, strSiteConnectionString));
            }
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandValidData2 = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "d7627791-0afa-475f-8a13-c552bcb066ed");
			for (int i = 0; i < listUnlimitedCommandValidData2.Count; i++)
			{
				isSuccess &= (Job_DeleteAllFkFromSql(listUnlimitedCommandValidData2[i].m_strId, bSite, strSiteConnectionString));
			}


            return isSuccess;

        }

        /// <summary>
        /// Drops the SQL tables of a command after those of its children: children under two link
        /// kinds first, the second kind in reverse order, then relatives, then the command's own
        /// tables, and last the valid data children. Returns false if any drop failed or an
        /// exception occurred.
        /// </summary>
        private bool Job_DeleteUnlimitedCommandTableFromSQL(string strUnlimitedCommandId,bool bSite,string strSiteConnectionString)
        {
            string strError = "";
            try
            {
                bool isSuccess = true;


                DraleDor.clsListComparer listComparer = new DraleDor.clsListComparer();
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandValidData = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "d7627791-0afa-475f-8a13-c552bcb066ed");
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2InterfaceAsDetail = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "b03c1060-7e4d-4b69-9a8c-f7006d192975");
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2Interface = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
                // Reversing puts the last-listed interface child first, the opposite of the order
                // used when creating.
                listUnlimitedCommandType2Interface.Reverse();

                for (int i = 0; i < listUnlimitedCommandType2InterfaceAsDetail.Count; i++)
                {
                    isSuccess &= (Job_DeleteUnlimitedCommandTableFromSQL(listUnlimitedCommandType2InterfaceAsDetail[i].m_strId,bSite,strSiteConnectionString));
                }

                for (int i = 0; i < listUnlimitedCommandType2Interface.Count; i++)
                {
                    isSuccess &= (Job_DeleteUnlimitedCommandTableFromSQL(listUnlimitedCommandType2Interface[i].m_strId,bSite,strSiteConnectionString));
                }

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandRelative = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
                for (int i = 0; i < listUnlimitedCommandRelative.Count; i++)
                {
                    isSuccess &= (Job_DeleteUnlimitedCommandTableFromSQL(listUnlimitedCommandRelative[i].m_strId, bSite, strSiteConnectionString));
                }

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandHZs = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"); // HZs(in this unlimitedCommand)

                for (int i = 0; i < listUnlimitedCommandHZs.Count; i++)
                {
                    string strTableName = listUnlimitedCommandHZs[i].m_strData;
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listTableName = m_TFMng.FindDetailOfRelation(listUnlimitedCommandHZs[i].m_strId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd");
                    string strScript = "drop table [dbo].[" + EscapeSqlIdentifier(strTableName) + "]";

                    // strError doubles as the log text of the drop here.
                    isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(bSite ? strSiteConnectionString : m_strConnectionString, strScript, ref strError));
                    if (isSuccess)
                    {
                        m_iLogCounter ++;
                        RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " table is deleted in sql : " + (listTableName.Count != 1 ? listUnlimitedCommandHZs[i].m_strData : listTableName[0].m_strData));
                    }
                    else
                    {
                        RaisedLog(eLogType.Error, "Cannot delete table in sql : " + (listTableName.Count != 1 ? listUnlimitedCommandHZs[i].m_strData : listTableName[0].m_strData));
                    }
                }

				// Valid data children are dropped after this command's own tables.
				for (int i = 0; i < listUnlimitedCommandValidData.Count; i++)
				{
					isSuccess &= (Job_DeleteUnlimitedCommandTableFromSQL(listUnlimitedCommandValidData[i].m_strId, bSite, strSiteConnectionString));
				}

                return isSuccess;
            }
            catch (Exception exc)
            {
                strError = exc.Message;
                return false;
            }
        }

		/// <summary>
		/// Inserts rows into a command's table and, recursively, its children's. It runs only when
		/// the command has exactly one table node. For each result row, the row gets a new GUID
		/// key; a child row also gets the parent row's key written into its FK column; each child
		/// command then gets data entry for the nodes related to this row. Returns the combined
		/// result of the recursive calls; failures of this table's own rows are only logged.
		/// </summary>
		private bool Job_DataEntryToTables(string strUnlimitedCommandId, string strRefUnlimitedCommandId, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType1, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelationType2, string strRefRelationId, string strRelativeId, string strFKRefId, string strRefUITableName)
        {
            string strUpdate = "";
            bool isSuccess = true;

            clsUnlimitedCommand.clsDecodedUnlimitedCommandString command = GetCommand(strUnlimitedCommandId);

            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listTargets = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3");
            // With no table node or several, nothing is written and true is returned.
            if (listTargets.Count == 1)
            {
                string strRelationId = ""; string strRelationValue = "";
                GetBaseOfCommand(ref strRelationId, ref strRelationValue, command);

				// Valid data tables of the command are filled before any row that may point into
				// them.
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = m_TFMng.FindValidDataLimitedCommand(strUnlimitedCommandId);
				for (int i = 0; i < listValidData.Count; i++)
				{
					DataEntryToValidDataTable(listValidData[i].m_strId, listAllRelationType1, listAllRelationType2);
				}
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData1 = m_TFMng.FindValidData(strRelationId);
				string strTableName = listTargets[0].m_strData;
				string strTableUIName = strRelationValue;

				// The command runs with strRelativeId in its "R" slots: "" at the top, the parent
				// row's node id for a child.
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listResult = ExecuteUnlimitedCommand_(ref command, strRelativeId);

				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty = m_TFMng.FindAllProperty(listResult);
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listFKRelation = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
				List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listAllRelation_Normal = m_TFMng.FindAllRelation_Normal(listResult, ref listFKRelation, listAllRelationType1, listAllRelationType2);
				for (int i = 0; i < listResult.Count; i++)
				{
					string strPK = "";
					bool flag = true;

					strPK = BRADATEC.clsGeneralTools.CreateGuid();
                    // Same choice as at creation: without valid data nodes the row stores node id,
                    // data and order; with them, it stores an FK to the valid data row plus Order.
                    if (listValidData1.Count == 0)
                    {
                        strUpdate = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [TelsaFrameWorkId], [Data], [Order])  values  ('" + strPK + "', '" + EscapeSqlValue(listResult[i].m_strId) + "', '" + listResult[i].m_strData.Replace("'", "''") + "', " + listResult[i].m_iOrder.ToString() + ")";
                        // strUpdate is passed as the log argument too, so after the call it holds
                        // the log text; it is rebuilt before its next use.
                        flag &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strUpdate));
                    }
                    else
                    {
                        string strColumnValue = listResult[i].m_strId;
                        ZennoLin.eColor color = m_TFMng.GetColorOfNode(listResult[i].m_strId);
                        // Gold and Green nodes are stored as their main node's id, which is the
                        // TF_Id of the matching valid data row.
                        if (color == ZennoLin.eColor.Green || color == ZennoLin.eColor.Gold)
                        {
                            DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetMainOfNode(listResult[i].m_strId);
                            strColumnValue = row.m_strId;
                        }
                        string strColumnName = CreateValidDataTableNameUI(strRelationValue);
                        strUpdate = " insert into [dbo].[" + EscapeSqlIdentifier(strTableName) + "] ([TF_Id], [" + EscapeSqlIdentifier(CreateFKColumnName(strColumnName)) + "], [Order])  values  ('" + strPK + "', '" + EscapeSqlValue(strColumnValue) + "', " + listResult[i].m_iOrder.ToString() + ")";
                        flag &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strUpdate));
                    }

					string strX = "";
					// Both updates find the new row by TF_Id = strPK.
					flag &= (UpdateWithPropertyColumn(listProperty, listResult[i].m_strId, strTableName, strPK));
					flag &= (UpdateWithRelationColumn(listFKRelation, listResult[i].m_strId, strTableName, strPK, listAllRelationType1, listAllRelationType2, strUnlimitedCommandId));
                    if (strFKRefId.Length != 0)
                    {
                        // This branch depends on listValidData1, which chose the insert form
                        // above, so the WHERE clause matches the column the insert filled.
                        if (listValidData1.Count == 0)
                        {
                            // The FK column is FK_ plus the parent's UI name, for example
                            // "FK_Person". The "is null" guard leaves rows that already point at a
                            // parent unchanged, so a node reached under two parents keeps the
                            // first parent it got.
                            string strColumnRefName = CreateFKColumnName(strRefUITableName);
                            strUpdate = " Update [dbo].[" + EscapeSqlIdentifier(strTableName) + "] set [" + EscapeSqlIdentifier(strColumnRefName) + "] = '" + EscapeSqlValue(strFKRefId) + "' where [TelsaFrameWorkId]='" + EscapeSqlValue(listResult[i].m_strId) + "' and [" + EscapeSqlIdentifier(strColumnRefName) + "] is null";
                        }
                        else
                        {
                            string strColumnValue = listResult[i].m_strId;
                            ZennoLin.eColor color = m_TFMng.GetColorOfNode(listResult[i].m_strId);
                            if (color == ZennoLin.eColor.Green || color == ZennoLin.eColor.Gold)
                            {
                                DraleDor.clsSharedColumnTelsaFrameWork_CacheRow row = m_TFMng.GetMainOfNode(listResult[i].m_strId);
                                strColumnValue = row.m_strId;
                            }
                            string strColumnName = CreateValidDataTableNameUI(strRelationValue);
                            string strColRefName = CreateFKColumnName(strRefUITableName);
                            // For valid-data rows the row is found by its FK_ValidData_ value,
                            // using the same main-node substitution as the insert.
                            strUpdate = " Update [dbo].[" + EscapeSqlIdentifier(strTableName) + "] set [" + EscapeSqlIdentifier(strColRefName) + "] = '" + EscapeSqlValue(strFKRefId) + "' where [" + EscapeSqlIdentifier(CreateFKColumnName(strColumnName)) + "]='" + EscapeSqlValue(strColumnValue) + "' and [" + EscapeSqlIdentifier(strColRefName) + "] is null";
                        }
                        flag &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strUpdate, ref strX));
                    }
					// flag covers this row's insert and updates only; it decides the log message
					// and does not reach the return value.
					if (flag)
					{
						m_iLogCounter ++;RaisedLog(eLogType.Success, (m_iLogCounter-1).ToString() + " row is added at all");
						RaisedLog(eLogType.Success, "Row is added in " + strTableUIName);
					}
					else
						RaisedLog(eLogType.Error, "Cannot add row in " + strTableUIName);

					// Child commands are looked up again for every result row.
					List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listRelativeCommand = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");
					for (int j = 0; j < listRelativeCommand.Count; j++)
					{
						clsUnlimitedCommand.clsDecodedUnlimitedCommandString commandx = clsUnlimitedCommand.DecodeCommand(listRelativeCommand[j].m_strData, "", "", "", "");
						// The child gets this row's node id as its relative id, strPK as the FK
						// value, and this table's UI name, so it writes into the FK column that
						// Job_CreateUnlimitedCommandTablesInTF named from the same base node name.
						isSuccess &= (Job_DataEntryToTables(listRelativeCommand[j].m_strId, strUnlimitedCommandId, listAllRelationType1, listAllRelationType2, commandx.m_strId2, listResult[i].m_strId, strPK, strTableUIName));
					}
				}
            }
            return isSuccess;
        }

        /// <summary>
        /// Deletes the rows of a command's table and its children's, children first: interface
        /// children, the other interface kind in reverse order, relatives, then this command's own
        /// table, and valid data children last. Returns false if any delete failed or an exception
        /// occurred.
        /// </summary>
        private bool Job_DeleteData(string strUnlimitedCommandId)
        {
            string strError = "";
            try
            {
                bool isSuccess = true;

                string strNodeValue = "";

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listValidData = new List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>();
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listDetailOfRUHZ = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "f86f84ff-9ced-4658-b31c-24a8aea11b65");

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2InterfaceAsDetail = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "b03c1060-7e4d-4b69-9a8c-f7006d192975");
                for (int i = 0; i < listUnlimitedCommandType2InterfaceAsDetail.Count; i++)
                {
                    isSuccess &= (Job_DeleteData(listUnlimitedCommandType2InterfaceAsDetail[i].m_strId));
                }

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandType2Interface = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "8bffa094-df2c-488b-9847-9586f9824f7b");
                listUnlimitedCommandType2Interface.Reverse();
                for (int i = 0; i < listUnlimitedCommandType2Interface.Count; i++)
                {
                    isSuccess &= (Job_DeleteData(listUnlimitedCommandType2Interface[i].m_strId));
                }

				for (int i = 0; i < listDetailOfRUHZ.Count; i++)
				{
					isSuccess &= (Job_DeleteData(listDetailOfRUHZ[i].m_strId));
				}

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandHZs = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"); // HZs(in this unlimitedCommand)
                // Only a command with exactly one table node has its own rows deleted.
                if (listUnlimitedCommandHZs.Count == 1)
                {
                    strNodeValue = listUnlimitedCommandHZs[0].m_strData;
                    listValidData = m_TFMng.FindDetailOfRelation(listUnlimitedCommandHZs[0].m_strId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd");

                    // The SQL table name is the table node's data; the log shows the single node
                    // under the fixed relation id when there is one.
                    string strScript = "Delete from [dbo].[" + EscapeSqlIdentifier(strNodeValue) + "]";
                    isSuccess &= (BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strError));
                    if (isSuccess)
                    {
                        RaisedLog(eLogType.Success, "Delete all rows of " + (listValidData.Count == 1 ? listValidData[0].m_strData : strNodeValue));
                    }
                    else
                    {
                        RaisedLog(eLogType.Error, "Cannot delete rows of " + (listValidData.Count == 1 ? listValidData[0].m_strData : strNodeValue));
                    }
                }
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listUnlimitedCommandValidData = m_TFMng.FindDetailOfRelation(strUnlimitedCommandId, "d7627791-0afa-475f-8a13-c552bcb066ed");
                for (int i = 0; i < listUnlimitedCommandValidData.Count; i++)
                {
                    isSuccess &= (Job_DeleteData(listUnlimitedCommandValidData[i].m_strId));
                }
                return isSuccess;
            }
            catch (Exception exc)
            {
                strError = exc.Message;
                return false;
            }
        }

        #endregion
    }
}
